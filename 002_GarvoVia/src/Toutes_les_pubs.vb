''' <summary>
''' Builds a VideoInfo from an ad page. The title comes from the last segment of the URL path, and a
''' thumbnail address is assembled from a post id found in the HTML. The video is the quoted mp4
''' link matched in the page. Title and image work runs only in download mode, while the video
''' search always runs.
''' </summary>
Module Toutes_les_pubs
    Public Function GetInfo(ByVal url As String) As VideoInfo
        Dim videoinfo As New VideoInfo
        Try
            If Not url.StartsWith("http://") AndAlso Not url.StartsWith("https://") Then url = "http://" & url
            Dim html As String = EasyHttp.Send(url)
            If html = "" Then videoinfo.errInfo = ErrorMsg : Return videoinfo
            If html.StartsWith("Exception") Then videoinfo.errInfo = html : Return videoinfo
            If from = FromType.Download Then
                Dim getUri = New Uri(url)
                Dim title = getUri.AbsolutePath
                ' A trailing slash is dropped first, so /pubs/clip/ yields clip rather than an
                ' empty name.
                If title.EndsWith("/") Then title = title.Substring(0, title.LastIndexOf("/"))
                Dim fileName As String = RemoveInvalidChars(title.Substring(title.LastIndexOf("/") + 1).Trim)
                If fileName <> "" Then videoinfo.Title = fileName
                If ShowImage Then
                    Dim divPost As String = regGet(html, "<div.class=.post.*id=.*""", True)
                    If divPost <> "" Then
                        ' The id is whatever follows the last hyphen in the matched div, with
                        ' quotes removed; id="post-123" gives 123.
                        Dim ID As String = divPost.Substring(divPost.LastIndexOf("-") + 1).Replace("""", "")
                        If ID <> "" Then
                            divPost = "http://word.toutes-les-pubs.com/medias/miniatures/" + ID + ".jpg"
                            videoinfo.urlImage = divPost
                            videoinfo.Image = GetImage(divPost)
                        End If
                    End If
                End If
            End If

            ' The surrounding quotes are part of the pattern, so they are stripped from the match
            ' afterward.
            Dim videoURL As String = regGet(html, """http.*mp4""", True).Replace("""", "")
            If videoURL <> "" Then videoinfo.urlVideo = videoURL : Return videoinfo
            videoinfo.errInfo = ErrorMsg
            Return videoinfo
        Catch ex As Exception
            videoinfo.errInfo = "Exception:" + ex.Message
            Return videoinfo
        End Try
    End Function
End Module
