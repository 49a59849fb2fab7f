''' <summary>
''' DailyHaHa media files sit next to the page under the same name.
''' </summary>
Module DailyHaHa

    ''' <summary>
    ''' The page is fetched only to confirm it loads and to read its title. The image and video
    ''' links are derived from the URL text alone.
    ''' </summary>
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

            If Func.from = FromType.Download Then
                Dim title As String = Tools.getTitle(str)
                If title <> "" Then
                    vi.Title = title
                End If

                If GarvoVia.ShowImage Then
                    Dim image_urlTmp As String
                    ' For example, ".../clip.htm" becomes ".../clip.jpg". Every ".htm" in the URL
                    ' is replaced, including one inside ".html".
                    image_urlTmp = url.Replace(".htm", ".jpg")
                    If image_urlTmp <> "" Then
                        vi.urlImage = image_urlTmp
                        vi.Image = Tools.GetImage(image_urlTmp)
                    End If
                End If
            End If

            Dim video_urlTmp As String
            video_urlTmp = url.Replace(".htm", ".flv")
            ' Replace never turns a non-empty URL into an empty one, so for a non-empty url this
            ' branch is taken. A URL without ".htm" is returned unchanged as urlVideo.
            If video_urlTmp <> "" Then
                vi.urlVideo = video_urlTmp.Trim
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
