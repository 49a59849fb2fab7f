''' <summary>
''' Requires an i= id in the URL before fetching anything. It then reads the video from the quoted
''' http value after file: and the thumbnail from the og:image line, both through getUrl. The id
''' only gates the request; the links come from the page. The title and thumbnail are optional, but
''' the video link is not.
''' </summary>
Class liveleak
    Public Shared Function GetInfo(url As String) As VideoInfo
        Dim videoInfo As New VideoInfo
        Try
            ' [\w_]+ stops at the first character outside letters, digits and underscore, e.g.
            ' view?i=757_1364311680&a=1 gives 757_1364311680.
            Dim v As String = regGet(url, "i=[\w_]+").Replace("i=", "").Trim
            If v = "" Then
                videoInfo.errInfo = "Invalid video URL, for example http://www.liveleak.com/view?i=757_1364311680"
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
            Dim Title As String = getTitle(HttpContent)
            If Title <> "" Then
                videoInfo.Title = Title
            End If
            Dim UrlImage As String = getUrl(regGet(HttpContent, "og:image.*"))
            Dim UrlVideo As String = getUrl(regGet(HttpContent, "file:\s+""http.*?"""))
            If UrlVideo = "" Then
                'html5 videos
            End If
            ' Image fetching follows the shared ShowImage switch.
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
End Class
