Imports System.Windows.Forms
Imports System.IO
''' <summary>
''' Builds a VideoInfo from the id at the end of the URL path, or from the URL fragment when there
''' is one. The thumbnail and video links are derived directly from that id. The page is fetched
''' only to find the caption inside the anchor tied to keek_ plus the id, which becomes the title
''' with the id appended.
''' </summary>
Class keek
    ''' <summary>
    ''' Checks supplied URL and returns information about it
    ''' </summary>
    ''' <param name="url">Original URL</param>
    ''' <returns>VideoInfo</returns>
    Public Shared Function GetInfo(url As String) As VideoInfo
        Dim videoInfo As New VideoInfo
        Try
            'http://cdn.keek.com/keek/video/T1JVbab
            'http://www.keek.com/projects/30499628/Birthday_song_for_Dad
            'http://cdn.keek.com/projects/thumbnail/30499628/w160/h100
            'http://cdn.keek.com/projects/thumbnail/30499628/w240/h180
            'http://cdn.keek.com/projects/video/30499628.3gp
            'http://cdn.keek.com/projects/video/30499628.mp4
            'http://cdn.keek.com/projects/video/30499628.ogv
            'http://cdn.keek.com/projects/video/30499628.webm
            Dim videoUri As System.Uri = New Uri(url)
            Dim AbsolutePath As String = videoUri.AbsolutePath

            ' Takes everything after the last slash, e.g. /SampleUser/keeks/T1JVbab gives T1JVbab.
            ' A path ending in / gives an empty id.
            Dim vId As String = AbsolutePath.Substring(AbsolutePath.LastIndexOf("/") + 1)
            ' A fragment such as #abc overrides the path id; its # is stripped on the next line.
            If videoUri.Fragment <> "" Then
                vId = videoUri.Fragment
            End If
            vId = vId.Replace("#", "")
            ' Checked before any request, so a URL without an id costs no fetch.
            If vId = "" Then
                videoInfo.errInfo = "Invalid video URL, for example https://www.keek.com/SampleUser/keeks/T1JVbab"
                Return videoInfo
            End If
            Dim HttpContent As String = EasyHttp.Send(url)
            If HttpContent = "" Then
                videoInfo.errInfo = ErrorMsg
                Return videoInfo
            End If
            If HttpContent.StartsWith("Exception") Then
                videoInfo.errInfo = HttpContent
                Return videoInfo
            End If
            ' [\s\S]+? lets the anchor span line breaks and stops at the first closing </a>.
            Dim strTitle As String = regGet(HttpContent, String.Format("<a.*keek_{0}[\s\S]+?</a>", vId))
            Dim Title As String = RemoveInvalidChars(RemoveHtmlTags(regGet(strTitle, "<div\s+class=""caption"">.*?</div>")))
            ' E.g. caption Hello with id T1JVbab gives Hello T1JVbab; no caption gives keek video
            ' T1JVbab.
            If Title = "" Then
                Title = "keek video " & vId
            Else
                Title = Title & " " & vId
            End If
            If Title <> "" Then
                videoInfo.Title = Title
            End If

            ' Both links depend only on the id, so they are set even when the page yields no
            ' caption.
            Dim UrlImage As String = String.Format("http://cdn.keek.com/keek/thumbnail/{0}/w100/h75", vId)
            Dim UrlVideo As String = String.Format("http://cdn.keek.com/keek/video/{0}", vId)
            If ShowImage Then
                If UrlImage <> "" Then
                    videoInfo.urlImage = UrlImage
                    videoInfo.Image = Tools.GetImage(UrlImage)
                End If
            End If
            If UrlVideo <> "" Then
                videoInfo.urlVideo = UrlVideo.Trim()
                Return videoInfo
            Else
                videoInfo.errInfo = ErrorMsg
                Return videoInfo
            End If
        Catch ex As Exception
            videoInfo.errInfo = "Excepion:" & ex.Message
            Return videoInfo
        End Try
    End Function
    Private Shared Function getCorrectUrl(urlVideo As String) As String
        Try
            Dim fileName = Path.GetFileNameWithoutExtension(urlVideo)
            urlVideo = urlVideo.Replace("/video/", String.Format("/video/{0}/", fileName))
            urlVideo = urlVideo.Replace(String.Format("/{0}.", fileName), ".")
        Catch ex As Exception

        End Try
        Return urlVideo
    End Function
End Class
