''' <summary>
''' Scrapes a miomio page. The title is read from the HTML with the "- miomio.tv" suffix removed.
''' The player's flashvars query is then replayed against the player config endpoint, and the
''' &lt;url&gt; element of that reply is taken as the video link. Failures are returned as errInfo
''' rather than thrown.
''' </summary>
Public Class miomio
    Public Shared Function getInfo(ByVal url As String) As VideoInfo
        Dim vi As New VideoInfo()
        Try
            Dim response As String
            response = EasyHttp.Send(url)
            If response = "" Then

                vi.errInfo = ErrorMsg
                Return vi
            End If
            If response.StartsWith("Exception") Then
                vi.errInfo = response
                Return vi
            End If
            Dim title As String = Tools.getTitle(response).ToString().Replace("- miomio.tv", "").Trim()
            If title <> "" Then
                vi.Title = title
            End If
            ' The quoted flashvars value, with "&amp;" turned back into "&", becomes the query
            ' string for the player config request.
            Dim tmp As String = Tools.regGet(Tools.regGet(response, "flashvars="".*?"""), """.*?""").Replace("""", "").Replace("&amp;", "&").Trim()
            Dim url2 As String = "http://www.miomio.tv/mioplayer/mioplayerconfigfiles/sina.php?" & tmp
            Dim response2 As String = EasyHttp.Send(url2)
            ' If the config reply has no <url> element, videoUrl stays empty and the result falls
            ' through to ErrorMsg.
            Dim videoUrl As String = Tools.getUrl(Tools.regGet(response2, "<url>.*?</url>"))
            If videoUrl <> "" Then
                vi.urlVideo = videoUrl
                Return vi
            End If
            vi.errInfo = ErrorMsg
            Return vi
        Catch ex As Exception
            vi.errInfo = "Excepion:" + ex.Message
            Return vi
        End Try
    End Function

End Class
