''' <summary>
''' Fetches a page with a GET request and extracts a video address from it, returning a VideoInfo
''' whose errInfo carries any failure instead of throwing. An empty response or one starting with
''' "Exception" ends the lookup early. A single regex match spanning "file=" to the thumbnail ".jpg"
''' is the source for both the thumbnail and the video address. In download mode, the title is taken
''' from the last URL segment, and a thumbnail is fetched when ShowImage is set.
''' </summary>
Module FunnyReign
    Public Function GetInfo(ByVal url As String) As VideoInfo
        Dim v As New VideoInfo
        Try
            Dim html As String = EasyHttp.Send(url, "", EasyHttp.HTTPMethod.GET, "", Nothing, "", "", "application/x-www-form-urlencoded")
            If html = "" Then
                v.errInfo = ErrorMsg
                Return v
            End If
            If html.StartsWith("Exception") Then
                v.errInfo = html
                Return v
            End If

            ' Later lookups search only this matched text, not the whole page.
            Dim urlTmp As String = regGet(html, "file=http.*image=.*jpg", True)
            If from = FromType.Download Then
                Dim id As String = url
                ' A trailing slash is dropped so the last segment is still found:
                ' ".../videos/my-clip/" gives "my-clip".
                If url.EndsWith("/") Then id = url.Substring(0, url.LastIndexOf("/"))
                id = RemoveInvalidChars(id.Substring(id.LastIndexOf("/") + 1))
                ' If cleaning leaves nothing, Title keeps its default value.
                If Not id = "" Then v.Title = id

                If ShowImage Then
                    ' Removing "image=" leaves just the thumbnail address.
                    Dim imgUrl As String = regGet(urlTmp, "image=http.*jpg", True).Replace("image=", "")
                    If Not imgUrl = "" Then
                        v.urlImage = imgUrl
                        v.Image = GetImage(imgUrl)
                    End If
                End If
            End If

            ' Taken from the same match as the thumbnail, so the video address must appear between
            ' "file=" and the ".jpg" image.
            Dim videoUrl As String = regGet(urlTmp, "http.*flv", True)
            If Not videoUrl = "" Then
                v.urlVideo = videoUrl.Trim
                Return v
            Else
                v.errInfo = ErrorMsg
                Return v
            End If
        Catch ex As Exception
            ' Errors from the request or the string handling end up in errInfo, so the caller
            ' always gets a VideoInfo back.
            v.errInfo = "Excepion:" & ex.Message
            Return v
        End Try
    End Function
End Module
