''' <summary>
''' Scrapes a page for a video address and its og:image thumbnail, and names the result after the
''' URL's file name. Unlike most sibling modules, the title and thumbnail are filled regardless of
''' the from mode; only ShowImage gates the image download.
''' </summary>
Module Jokeroo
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
            ' Example: .../funny-cat.html gives funny-cat. Every .html occurrence is removed, not
            ' only a trailing one.
            Dim title As String = url.Substring(url.LastIndexOf("/") + 1)
            If title <> "" Then
                title = RemoveInvalidChars(title.Replace(".html", ""))
                vi.Title = title
            End If
            If ShowImage Then
                Dim ImageUrl As String = getUrl(regGet(Html, "<meta property=""og:image"".*?>", True))
                If ImageUrl <> "" Then
                    vi.urlImage = ImageUrl
                    vi.Image = GetImage(ImageUrl)
                End If
                
            End If

            ' The pattern looks for a quoted http address ending in a run of 150 to 200 word
            ' characters. The match is then passed through getUrl to obtain the address.
            Dim VideoUrl As String = getUrl(regGet(Html, """http.*\w{150,200}", True))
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
