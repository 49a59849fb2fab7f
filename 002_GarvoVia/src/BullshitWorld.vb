''' <summary>
''' Extracts a Flash video's path from a page by narrowing a pattern match in three passes, then
''' builds absolute video and thumbnail addresses from it on the same site. Title and thumbnail are
''' only set in Download mode. An empty path or any exception becomes an error in the returned
''' VideoInfo.
''' </summary>
Module BullshitWorld

    Function GetInfo(url As String) As VideoInfo
        Dim vi As New VideoInfo
        Try
            Dim str As String = EasyHttp.Send(url, "", EasyHttp.HTTPMethod.GET, "", Nothing, "", "", "application/x-www-form-urlencoded")
            If str = "" Then
                vi.errInfo = Func.ErrorMsg
                Return vi
            End If
            If str.StartsWith("Exception") Then
                vi.errInfo = str
                Return vi
            End If

            Dim url_part As String
            ' Each pass searches inside the previous result, so an empty result at any stage
            ' leaves url_part empty to the end.
            url_part = Tools.regGet(str, "&file=/flv.*flv", True)
            url_part = Tools.regGet(url_part, "channel.*flv.*flv", True)
            url_part = Tools.regGet(url_part, "/flv.*flv", True)

            If Func.from = FromType.Download Then
                Dim title As String = Tools.getTitle(str)
                If title <> "" Then
                    vi.Title = title
                End If

                If GarvoVia.ShowImage Then
                    Dim image_urlTmp As String
                    ' The thumbnail shares the video's path with the extension swapped. For
                    ' example, /flv/a.flv gives /flv/a.jpg under the site root.
                    image_urlTmp = "http://www.bullshitworld.com" + url_part.Replace(".flv", ".jpg")
                    If url_part <> "" Then
                        vi.urlImage = image_urlTmp
                        vi.Image = Tools.GetImage(image_urlTmp)
                    End If
                End If
            End If

            If url_part <> "" Then
                ' The site root is prefixed only here, so url_part is still relative when it is
                ' used above for the image.
                url_part = "http://www.bullshitworld.com" + url_part
                vi.urlVideo = url_part.Trim
                Return vi
            End If
            vi.errInfo = Func.ErrorMsg
            Return vi
        Catch ex As Exception
            vi.errInfo = "Excepion:" + ex.Message
            Return vi
        End Try
    End Function

End Module
