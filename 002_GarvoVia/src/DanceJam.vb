''' <summary>
''' Builds a VideoInfo for a page from a single fetch, returning Func.ErrorMsg or the fetch's
''' exception text on failure. The title is the last path segment after its first hyphen: an address
''' ending /123-street-dance gives street-dance. When the player's file address points to YouTube,
''' the original page address is handed to YouTube.GetInfo, which replaces the title and image set
''' here. Title and image are filled only when Func.from is Download.
''' </summary>
Module DanceJam

    Function GetInfo(ByVal url As String) As VideoInfo
        Dim vi As New VideoInfo
        Try
            Dim html As String = EasyHttp.Send(url)
            If html = "" Then
                vi.errInfo = Func.ErrorMsg
                Return vi
            End If
            If html.StartsWith("Exception") Then
                vi.errInfo = html
                Return vi
            End If

            Dim tit As String = Tools.RemoveInvalidChars(url.Substring(url.LastIndexOf("/")))
            tit = tit.Substring(tit.IndexOf("-") + 1)
            Dim vUrl As String = Tools.getUrl(Tools.UrlDecode(Tools.regGet(html, "file.*http.*width", True)))
            Dim imgUrl As String = Tools.getUrl(Tools.regGet(html, "http.*jpg.*rel=", True))

            If Func.from = FromType.Download Then
                If GarvoVia.ShowImage Then
                    If imgUrl <> "" Then
                        vi.urlImage = imgUrl
                        vi.Image = Tools.GetImage(imgUrl)
                    End If
                End If
                If tit <> "" Then vi.Title = tit
            End If

            If vUrl.Contains("youtube.com") Then
                vi = YouTube.GetInfo(url)
            ElseIf vUrl <> "" Then
                vi.urlVideo = Tools.UrlDecode(vUrl)
            Else
                vi.errInfo = Func.ErrorMsg
            End If
            Return vi
        Catch ex As Exception
            vi.errInfo = "Excepion:" & ex.Message
            Return vi
        End Try
    End Function

End Module
