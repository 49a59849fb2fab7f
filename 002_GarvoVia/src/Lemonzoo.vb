''' <summary>
''' Derives a numeric clip id from the page URL, requests the site's play endpoint for that id, and
''' reads an flv address from the response. The title comes from the original URL and the thumbnail
''' address is built from the id. As a result, only the play endpoint is fetched and the original
''' page is never requested.
''' </summary>
Module Lemonzoo
    Public Function GetInfo(url As String) As VideoInfo
        Dim vi As New VideoInfo
        Try
            ' The title is computed before url is overwritten below; for example,
            ' .../video/1234/funny-dog.html gives funny-dog.
            Dim title As String = url.Substring(url.LastIndexOf("/") + 1).Replace(".html", "")
            Dim cid As String = ""

            ' The first purely numeric path segment becomes the id. For the example above, the
            ' segments http:, empty, host and video are skipped and 1234 is taken. If there is no
            ' numeric segment, the function returns ErrorMsg without making any request.
            For Each i As String In url.Split("/")
                If IsNumeric(i) Then
                    cid = i
                    Exit For
                End If
            Next
            Dim Html As String = ""
            If cid <> "" Then
                url = "http://www.lemonzoo.com/playvideoNew.php?cid=" + cid
                Html = EasyHttp.Send(url, "", EasyHttp.HTTPMethod.GET, "", Nothing, "", "", "application/x-www-form-urlencoded")
                If Html = "" Then
                    vi.errInfo = ErrorMsg
                    Return vi
                End If
                If Html.StartsWith("Exception") Then
                    vi.errInfo = Html
                    Return vi
                End If
            Else
                vi.errInfo = ErrorMsg
                Return vi
            End If

            
            If from = FromType.Download Then
                'Title
                If title <> "" Then
                    title = RemoveInvalidChars(title)
                    vi.Title = title
                End If
                'Thumbnail
                If ShowImage Then
                    ' The thumbnail follows a fixed naming pattern rather than being read from the
                    ' page; for example, id 1234 gives .../thumbs/1234_02.jpg.
                    Dim ImageUrl As String = "http://www.lemonzoo.com/mediafiles/thumbs/" + cid + "_02.jpg"
                    If ImageUrl <> "" Then
                        vi.urlImage = ImageUrl
                        vi.Image = GetImage(ImageUrl)
                    End If

                End If
            End If

            


            'Video Url
            Dim VideoUrl As String = regGet(Html, "http.*flv", True)
            If VideoUrl <> "" Then
                ' The matched address is passed through UrlDecode before it is stored; the sibling
                ' modules store their match as is.
                vi.urlVideo = UrlDecode(VideoUrl.Trim())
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
