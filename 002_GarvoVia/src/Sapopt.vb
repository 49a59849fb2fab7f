''' <summary>
''' Resolves a page url into a VideoInfo from one download of the page. An empty reply, or one
''' starting with "Exception", stops early with an error text. In download mode the thumbnail (when
''' ShowImage is set) and the title are read first. Exceptions are caught and returned in errInfo,
''' never thrown.
''' </summary>
Module Sapopt

    Public Function GetInfo(url As String) As VideoInfo
        Dim info As New VideoInfo
        Try
            Dim html As String = EasyHttp.Send(url)

            If html = "" Then
                info.errInfo = ErrorMsg
                Return info
            End If
            If html.StartsWith("Exception") Then
                info.errInfo = html
                Return info
            End If
            If from = FromType.Download Then
                If ShowImage Then
                    Dim imgUrl As String = Tools.getUrl(Tools.regGet(html, "image_src.*http.*/>", True))
                    If imgUrl <> "" Then
                        info.urlImage = imgUrl
                        info.Image = Tools.GetImage(imgUrl)
                    End If
                End If
                Dim title As String = Tools.getTitle(html)
                If title <> "" Then info.Title = title
            End If

            ' Two nested matches narrow the html to the file= part of the video_src link before
            ' getUrl reads the address, which is url-decoded when stored.
            Dim urlVideo As String = Tools.getUrl(Tools.regGet(Tools.regGet(html, "\bvideo_src.*href.*http.*""", True), "\bfile=.*", True))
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
End Module
