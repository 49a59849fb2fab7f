''' <summary>
''' Finds the player's file: setting in a page and turns its relative flv path into an absolute
''' address on the site's host. In download mode it also adds the page title and the og:image
''' thumbnail. The video address is derived before the title and image work but is stored only at
''' the end. If no file: match is found, the function returns ErrorMsg.
''' </summary>
Module KillSomeTime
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

            Dim VideoUrl As String = regGet(Html, "file:.*flv", True)
            If VideoUrl <> "" Then
                VideoUrl = "http://www.killsometime.com" & VideoUrl.Substring(VideoUrl.IndexOf("'") + 1).Trim()
            End If
            If from = FromType.Download Then
                Dim title As String = getTitle(Html)
                If title <> "" Then
                    vi.Title = title
                End If
                If ShowImage Then
                    ' The match starts at og:image and is passed through getUrl to extract the
                    ' thumbnail address.
                    Dim ImageUrl As String = getUrl(regGet(Html, "og:image.*http.*", True))
                    If ImageUrl <> "" Then
                        vi.urlImage = ImageUrl
                        vi.Image = GetImage(ImageUrl)
                    End If

                End If
            End If

          
           
            If VideoUrl <> "" Then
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
