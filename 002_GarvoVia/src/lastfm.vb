''' <summary>
''' Derives the stream and thumbnail links from the last segment of the URL, on fixed
''' userserve-ak.last.fm serve paths, after checking that the page can be fetched. The title and
''' thumbnail are filled only when from is FromType.Download. In that branch the thumbnail is
''' downloaded without any ShowImage check.
''' </summary>
Class lastfm
    ''' <summary>
    ''' Checks supplied URL and returns information about it
    ''' </summary>
    ''' <param name="url">Original URL</param>
    ''' <returns>VideoInfo</returns>
    Public Shared Function GetInfo(url As String) As VideoInfo
        Dim videoInfo As New VideoInfo
        Try
            Dim HttpContent As String = EasyHttp.Send(url)
            If HttpContent = "" Then
                videoInfo.errInfo = ErrorMsg
                Return videoInfo
            End If
            If HttpContent.StartsWith("Exception") Then
                videoInfo.errInfo = HttpContent
                Return videoInfo
            End If

            ' E.g. .../music/abc gives abc. A URL ending in / gives an empty v and ErrorMsg, even
            ' though the page has already been fetched.
            Dim v As String = url.Substring(url.LastIndexOf("/") + 1)
            If v = "" Then
                videoInfo.errInfo = ErrorMsg
                Return videoInfo
            End If
            If from = FromType.Download Then
                Dim Title As String = getTitle(HttpContent)
                If (Title <> "") Then
                    videoInfo.Title = Title
                End If
                Dim UrlImage As String = "http://userserve-ak.last.fm/serve/image:160/" & v & ".jpg"
                If (UrlImage <> "") Then
                    videoInfo.urlImage = UrlImage
                    videoInfo.Image = GetImage(UrlImage)
                End If
            End If
            ' Built from v alone, so any non-empty v yields a video link whether or not that file
            ' exists.
            Dim UrlVideo As String = "http://userserve-ak.last.fm/serve/flv/" & v & ".flv"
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
