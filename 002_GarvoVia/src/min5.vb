' Resolves a 5min page through the site's SenseHandler service, keyed by the 5 to 20 digit number
' after a dash in the URL. The title, thumbnail and a base videoUrl are read from the same reply.
' Two variants of that link are made by appending _2 or _1 to the number. The _2 variant is used
' only when a probe returns HTTP 202 Accepted; otherwise the unchecked _1 variant is returned.
Imports System.Net

Module Min5
    Public Function GetInfo(ByVal url As String) As VideoInfo
        Dim vi As New VideoInfo()

        Try
            Dim response As String, playlist As String

            ' For example, ".../Some-Video-517240021" gives "517240021". No match leaves playlist
            ' empty.
            playlist = Tools.regGet(Tools.regGet(url, "-\d{5,20}"), "\d+")
            Dim urltmp As String = "http://syn.5min.com/handlers/SenseHandler.ashx?func=GetResults&playlist=" & playlist _
            & "&url=" & Tools.UrlEncode(url)
            response = EasyHttp.Send(urltmp)
            If response = "" Then
                vi.errInfo = ErrorMsg
                Return vi
            End If
            If response.StartsWith("Exception") Then
                vi.errInfo = response
                Return vi
            End If
            Dim title As String = Tools.RemoveInvalidChars(Tools.regGet(response, """Title"":"".*?""", True).Replace("""Title"":", "").Replace("""", "").Trim())
            If title <> "" Then vi.Title = title
            If GarvoVia.ShowImage Then
                Dim urlImage As String = Tools.getUrl(Tools.regGet(response, """ThumbURL"":"".*?"""))
                If urlImage <> "" Then
                    vi.urlImage = Tools.UrlDecode(urlImage)
                    vi.Image = Tools.GetImage(urlImage)
                End If
            End If

            ' The match ends with its closing "&", which Trim removes after decoding.
            Dim videoUrl As String = Tools.getUrl(Tools.UrlDecode(Tools.regGet(response, "videoUrl=.*?&", True))).Trim(New Char() {"&"c})
            If videoUrl <> "" Then
                ' Replace changes every occurrence of the number, so ".../517240021.mp4" becomes
                ' ".../517240021_1.mp4".
                Dim videoUrl2 As String = videoUrl.Replace(playlist, playlist + "_1")
                Dim videoUrl3 As String = videoUrl.Replace(playlist, playlist + "_2")
                Dim res As HttpWebResponse = Nothing
                Try
                    res = EasyHttp.GetWebResponse(videoUrl3)
                    If res.StatusCode = HttpStatusCode.Accepted Then
                        vi.urlVideo = videoUrl3
                        Return vi
                    End If
                Catch exx As Exception

                Finally
                    If res IsNot Nothing Then res.Close()
                End Try
                vi.urlVideo = videoUrl2
                Return vi
            Else
                vi.errInfo = ErrorMsg
                Return vi
            End If
        Catch ex As Exception
            vi.errInfo = "Exception:" + ex.Message
            Return vi
        End Try
    End Function
End Module
