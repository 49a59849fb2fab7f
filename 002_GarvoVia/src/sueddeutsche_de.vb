''' <summary>
''' Reads one page and takes the title, the image_src link as the thumbnail, and the address
''' following a "video" key as the video url, which is url-decoded. Exceptions are returned in
''' errInfo.
''' </summary>
Public Class sueddeutsche_de

    Shared Function getInfo(url As String) As VideoInfo
        Dim info As New VideoInfo
        Try
            Dim html As String = EasyHttp.Send(url)
            Dim title As String = Tools.getTitle(html)
            Dim image_src As String = Tools.copyBetween(html, "rel=""image_src"" href=""", """")

            ' getUrl reads the address out of the text that starts at the quoted "video" key.
            Dim urlVideo As String = Tools.regGet(html, """video"".*http:.*", True)
            urlVideo = Tools.getUrl(urlVideo)
            If ShowImage Then
                If image_src <> "" Then
                    info.urlImage = image_src
                    info.Image = Tools.GetImage(image_src)
                End If

            End If

            If title <> "" Then info.Title = title

            If urlVideo <> "" Then
                info.urlVideo = Tools.UrlDecode(urlVideo)
                Return info
            End If

            info.errInfo = ErrorMsg
            Return info
        Catch ex As Exception
            info.errInfo = "Excepion:" & ex.Message
            Return info
        End Try

    End Function
End Class
