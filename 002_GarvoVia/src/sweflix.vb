''' <summary>
''' Reads one page for its title, og:image thumbnail and video address. The address comes from the
''' first file entry inside the player's sources list and is url-decoded. Failures return ErrorMsg
''' or the exception text in errInfo.
''' </summary>
Module sweflix

    Public Function GetInfo(url As String) As VideoInfo
        Dim info As New VideoInfo
        Try
            Dim html As String = EasyHttp.Send(url)

            Dim title As String = Tools.getTitle(html)
            If title <> "" Then info.Title = title

            Dim imageUrl As String = Tools.getUrl(Tools.regGet(html, """og:image""\s+content="".*?""", True))

            If ShowImage Then
                If imageUrl <> "" Then
                    info.urlImage = imageUrl
                    info.Image = Tools.GetImage(imageUrl)
                End If
            End If
            ' The lazy match stops at the first ] after sources:, so only file entries of that
            ' list are searched.
            Dim sources As String = Tools.regGet(html, "sources:\s+[[\s\S]+?]", True)
            Dim urlVideo As String = Tools.getUrl(Tools.regGet(sources, "file:\s"".*?""", True))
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
