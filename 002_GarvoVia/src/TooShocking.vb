''' <summary>
''' Derives the video id from the url path, then asks the site's video XML for that id and reads the
''' download_link value as the video address. In download mode the title is the last path segment
''' and the thumbnail is built from the id.
''' </summary>
Module TooShocking

    Public Function getInfo(url As String) As VideoInfo
        Dim info As New VideoInfo
        Try
            Dim id As String = ""
            ' The last all-numeric path segment is the id; for ".../video/12345/some-clip" the id
            ' is 12345 and the title becomes "some-clip".
            For Each item As String In url.Split("/")
                If IsNumeric(item) Then
                    id = item
                End If
            Next
            If id = "" Then
                info.errInfo = ErrorMsg
                Return info
            End If
            If from = FromType.Download Then
                Dim title As String = Tools.RemoveInvalidChars(url.Substring(url.LastIndexOf("/") + 1))

                If title <> "" Then info.Title = title

                If ShowImage Then
                    Dim imageUrl As String = "http://www.tooshocking.com/content/videos/icons/" & id & ".jpg"
                    If imageUrl <> "" Then
                        info.urlImage = imageUrl
                        info.Image = Tools.GetImage(imageUrl)
                        ' A site logo is loaded instead when the thumbnail for the id comes back
                        ' as Nothing.
                        If info.Image Is Nothing Then
                            info.Image = Tools.GetImage("http://www.tooshocking.com/images/fb_small_logo.png")
                        End If
                    End If
                End If
            End If
            Dim videoInfoUrl As String = "http://www.tooshocking.com/video_xml.php?id=" & id
            Dim html As String = EasyHttp.Send(videoInfoUrl)

            Dim urlVideo As String = Tools.regGet(html, "download_link=.http://.*flv", True).Trim.Replace("""", "")
            ' Quotes are removed first, so download_link="…flv becomes download_link=…flv, and the
            ' text after the first = is the address.
            urlVideo = urlVideo.Substring(urlVideo.IndexOf("=") + 1)
            If urlVideo <> "" Then
                info.urlVideo = urlVideo
                Return info
            End If
            info.errInfo = ErrorMsg
            Return info
        Catch ex As Exception
            info.errInfo = "Excepion:" & ex.Message
            Return info
        End Try

    End Function

End Module
