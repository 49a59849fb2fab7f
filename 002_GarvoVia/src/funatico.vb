Module funatico
    ''' <summary>
    ''' Resolves a video page and, unlike the Download-gated modules, fills the title and thumbnail
    ''' whatever the from mode is. The video address comes from a match that starts at "flv" and
    ''' ends in an http…flv address. That match is cut after its last double quote and then passed
    ''' through UrlDecode.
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

            Dim videoUrl As String = regGet(html, "flv.*http.*flv", True)
            ' The title is the last URL segment without ".html", e.g. .../funny-cat.html gives
            ' funny-cat.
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
                ' The trimmed address goes through UrlDecode before it is stored as urlVideo.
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
