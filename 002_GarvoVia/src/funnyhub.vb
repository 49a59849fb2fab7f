Module funnyhub
    ''' <summary>
    ''' Resolves a video page into a VideoInfo without checking the from mode, so the title and,
    ''' with ShowImage, the thumbnail are always attempted. The video address is the tail of a
    ''' "flv…http…flv" match after its last double quote, URL-decoded. Fetch failures and exceptions
    ''' are reported through errInfo.
    ''' </summary>
    Public Function getInfo(ByVal url As String) As VideoInfo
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
            ' The match is taken before the title and image steps but is only trimmed and decoded
            ' further down, once it is known to be non-empty.
            Dim videoUrl As String = regGet(html, "flv.*http.*flv", True)
            ' E.g. .../clips/big-fall.html gives big-fall, which then goes through
            ' RemoveInvalidChars.
            Dim tmpUrl As String = url.Substring(url.LastIndexOf("/") + 1).Replace(".html", "")
            If Not tmpUrl = "" Then
                v.Title = RemoveInvalidChars(tmpUrl)
            End If
            If ShowImage Then
                Dim imgUrl As String = regGet(html, "image_src.*http.*jpg", True)
                If Not imgUrl = "" Then
                    imgUrl = imgUrl.Substring(imgUrl.LastIndexOf(""""c) + 1).Trim()
                    v.urlImage = imgUrl
                    v.Image = GetImage(imgUrl)
                End If
            End If


            If Not videoUrl = "" Then
                videoUrl = videoUrl.Substring(videoUrl.LastIndexOf(""""c) + 1).Trim()
                v.urlVideo = UrlDecode(videoUrl)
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
