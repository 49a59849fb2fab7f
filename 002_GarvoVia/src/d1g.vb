''' <summary>
''' Fetches a page's HTML and fills a VideoInfo with its title, an optional thumbnail and a video
''' URL taken from a videoFile script variable; errors are reported through errInfo rather than
''' thrown.
''' </summary>
Public Class d1g

    Public Shared Function getInfo(ByVal url As String) As VideoInfo
        Dim vi As New VideoInfo
        Try
            Dim html As String = EasyHttp.Send(url)


            Dim title As String = Tools.getTitle(html)
            ' The title is set even when empty and whatever the caller is; only the thumbnail
            ' depends on ShowImage.
            vi.Title = title
            Dim urlImage As String = Tools.getUrl(Tools.regGet(html, """image_src""\s+href="".*?""", True))
            If urlImage = "" Then
            Else
                If GarvoVia.ShowImage Then
                    If urlImage <> "" Then
                        vi.urlImage = urlImage
                        vi.Image = Tools.GetImage(urlImage)
                    End If
                End If
            End If

            ' Two regex passes: first the whole "var videoFile" line, then the single-quoted text
            ' within it.
            Dim videoInfo As String = Tools.regGet(Tools.regGet(html, "var\s+videoFile[\s\=].*", True), "'.*'", True)
            Dim type As String = Tools.regGet(videoInfo, "'[\s\+]+fileType[\s\+]+'", True)
            ' When the quoted text splices in fileType, e.g. 'a.' + fileType + '', that joining
            ' piece becomes "mp4", giving a.mp4 once quotes are stripped.
            Dim urlVideo As String = If(String.IsNullOrEmpty(type), videoInfo, videoInfo.Replace(type, "mp4")).Replace("'", "").Replace("""", "").Trim
            If urlVideo <> "" Then
                vi.urlVideo = Tools.UrlDecode(urlVideo)
                Return vi
            End If
            ' No video URL found: the returned object may still carry a title and image.
            vi.errInfo = Func.ErrorMsg
            Return vi
        Catch ex As Exception
            vi.errInfo = "Excepion:" & ex.Message
            Return vi
        End Try
    End Function
End Class
