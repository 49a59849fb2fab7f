''' <summary>
''' Fetches a video page and returns a VideoInfo whose urlVideo is an flv address found in that
''' page. Failures are not thrown to the caller; they are recorded in errInfo instead. One match,
''' running from file= to image=...jpg, is taken first. Both the thumbnail and the video address are
''' then searched only inside that fragment, so they come from the same player block. Title and
''' thumbnail are filled only when the shared from flag is Download.
''' </summary>
Module Guzer
    Public Function GetInfo(url As String) As VideoInfo
        Dim vi As New VideoInfo
        Try
            Dim Html As String = EasyHttp.Send(url, "", EasyHttp.HTTPMethod.GET, "", Nothing, "", "", "application/x-www-form-urlencoded")
            ' An empty response is reported as ErrorMsg. A response that starts with Exception is
            ' passed through unchanged as the error text.
            If Html = "" Then
                vi.errInfo = ErrorMsg
                Return vi
            End If
            If Html.StartsWith("Exception") Then
                vi.errInfo = Html
                Return vi
            End If
            ' Later searches run on reg, not on Html, so the image and video matches come only
            ' from this file=...image= span.
            Dim reg As String = regGet(Html, "file=.*flv.*image=.*jpg", True)
            If from = FromType.Download Then

                Dim title As String = getTitle(Html)
                If title <> "" Then
                    vi.Title = title
                End If
                If ShowImage Then

                    Dim ImageUrl As String = regGet(reg, "image=http.*jpg", True).Replace("image=", "")
                    If ImageUrl <> "" Then
                        vi.urlImage = ImageUrl
                        vi.Image = GetImage(ImageUrl)
                    End If
                End If
               
            End If
            ' An empty match is the only failure signal here: errInfo gets ErrorMsg and urlVideo
            ' is not assigned.
            Dim VideoUrl As String = regGet(reg, "http.*flv", True)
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
