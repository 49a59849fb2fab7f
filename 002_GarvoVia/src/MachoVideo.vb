''' <summary>
''' Extracts an flv address from one fetched page and, in download mode, a cleaned page title and a
''' thumbnail. Both the image and the video are found in two steps. A wide match anchored on a
''' nearby keyword (image or file) is narrowed to just the http...extension part.
''' </summary>
Module MachoVideo

    Public Function GetInfo(url As String) As VideoInfo
        Dim vi As New VideoInfo
        Try
            Dim Html As String = EasyHttp.Send(url, "", EasyHttp.HTTPMethod.GET, "", Nothing, "", "", "application/x-www-form-urlencoded")
            If Html = "" Then
                vi.errInfo = ErrorMsg
                Return vi
            End If
            If Html.StartsWith("Exception") Then
                vi.errInfo = Html
                Return vi
            End If

            If from = FromType.Download Then
                Dim title As String = getTitle(Html)
                If title <> "" Then
                    title = RemoveInvalidChars(title)
                    vi.Title = title
                End If
                
                If ShowImage Then
                    ' When nothing matches, Img is empty and no thumbnail is set.
                    Dim Img As String = regGet(Html, "image.*http.*jpg", True)
                    If Img <> "" Then
                        Dim ImgUrl As String = regGet(Img, "http.*jpg", True)
                        vi.urlImage = ImgUrl
                        vi.Image = GetImage(ImgUrl)
                    End If
                End If
               
            End If
            ' Requiring file before http keeps the search on the player's file setting. The second
            ' regGet below then drops the text before http.
            Dim VideoUrl As String = regGet(Html, "file.*http.*flv", True)
            If VideoUrl <> "" Then
                VideoUrl = regGet(VideoUrl, "http.*flv", True)
                vi.urlVideo = VideoUrl.Trim()
                Return vi
            Else
                vi.errInfo = ErrorMsg
                Return vi
            End If
        Catch ex As Exception
            vi.errInfo = "Excepion:" + ex.Message
            Return vi
        End Try
    End Function
End Module
