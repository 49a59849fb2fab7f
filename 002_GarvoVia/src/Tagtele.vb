''' <summary>
''' Resolves a page into a VideoInfo via a playlist. The page html gives the playlist address from
''' its flashvars, and the playlist's location element gives the video address, which is
''' url-decoded. The thumbnail and title are taken from the page only in download mode, and
''' exceptions are returned in errInfo.
''' </summary>
Module Tagtele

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
                    Dim imgUrl As String = Tools.getUrl(Tools.regGet(html, "image_src.*http.*", True))
                    If imgUrl <> "" Then
                        info.urlImage = imgUrl
                        info.Image = Tools.GetImage(imgUrl)
                    End If
                End If
                Dim title As String = Tools.getTitle(html)
                If title <> "" Then info.Title = title
            End If

            ' The match spans from flashvars through playlist: up to autoStart, and getUrl reads
            ' the playlist address out of that span.
            Dim urlxml As String = Tools.getUrl(Tools.regGet(html, "flashvars.*playlist:.*autoStart", True))

            Dim xml As String = EasyHttp.Send(urlxml)
            Dim urlVideo As String = Tools.getUrl(Tools.regGet(xml, "<location>.*</location>", True)).Trim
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
