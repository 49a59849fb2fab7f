Module eBaumsWorld
    Public Function GetInfo(ByVal url As String) As VideoInfo
        Dim v As New VideoInfo
        Try
            ' E.g. .../watch/123/ becomes .../player/123/; URLs without /watch/ are requested
            ' unchanged.
            url = url.Replace("/watch/", "/player/")
            Dim html As String = EasyHttp.Send(url, "", EasyHttp.HTTPMethod.GET, "", Nothing, "", "", "application/x-www-form-urlencoded")
            If html = "" Then
                v.errInfo = ErrorMsg
                Return v
            End If
            If html.StartsWith("Exception") Then
                v.errInfo = html
                Return v
            End If

            If from = FromType.Download Then
                Dim urlTitle As String = getTitle(html)
                If Not urlTitle = "" Then
                    v.Title = RemoveInvalidChars(urlTitle)
                End If

                If ShowImage Then
                    ' The regGet match still includes the tags, e.g. <image>…</image>, and getUrl
                    ' pulls the address out of it.
                    Dim imgUrl As String = getUrl(regGet(html, "<image>.*</image>", True))
                    If Not imgUrl = "" Then
                        v.urlImage = imgUrl
                        v.Image = GetImage(imgUrl)
                    End If
                End If
            End If


            ' Same tag-then-getUrl extraction as the image; an empty result here ends in ErrorMsg.
            Dim videoUrl As String = getUrl(regGet(html, "<file>.*</file>", True))
            If Not videoUrl = "" Then
                v.urlVideo = videoUrl.Trim
                Return v
            Else
                v.errInfo = ErrorMsg
                Return v
            End If
        Catch ex As Exception
            v.errInfo = "Excepion:" & ex.Message
            Return v
        End Try
    End Function
End Module
