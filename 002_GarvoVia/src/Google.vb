''' <summary>
''' Builds a VideoInfo for a page by fetching it once and scraping it with regular expressions. The
''' video link is taken from text ending in thumbnailUrl, and the thumbnail link from the text after
''' it. The title is read only when the shared from flag is FromType.Download. Nothing is thrown to
''' the caller: an empty response, a response starting with Exception, a caught exception or a
''' missing video link each come back as errInfo.
''' </summary>
Module Google

    ''' <summary>
    ''' Checks supplied URL and returns information about it
    ''' </summary>
    ''' <param name="url">Original URL</param>
    ''' <returns>VideoInfo</returns>
    Public Function getInfo(url As String) As VideoInfo
        Dim videoInfo As New VideoInfo
        Try
            Dim httpContent = EasyHttp.Send(url)
            If httpContent = "" Then
                videoInfo.errInfo = ErrorMsg
                Return videoInfo
            End If
            If httpContent.StartsWith("Exception") Then
                videoInfo.errInfo = httpContent
                Return videoInfo
            End If
            If from = FromType.Download Then
                Dim title As String = getTitle(httpContent)
                title = title.Replace("#39;", "")
                videoInfo.Title = title
            End If
            Dim UrlVideo As String = ""
            Dim tmpstr As String = "http.*thumbnailUrl"
            ' Each match overwrites UrlVideo, so when the page holds several matches the last one
            ' is kept.
            For Each mhc As System.Text.RegularExpressions.Match In System.Text.RegularExpressions.Regex.Matches(httpContent, tmpstr)
                UrlVideo = UrlDecode(mhc.Value).Replace("\x26thumbnailUrl", "")
            Next
            ' The greedy pattern runs to the last apostrophe on the line; after decoding, the
            ' quote and the thumbnailUrl\x3d prefix are stripped.
            Dim urlImage As String = UrlDecode(regGet(httpContent, "thumbnailUrl.*'")).Replace("'", "").Replace("thumbnailUrl\x3d", "")
            If Not urlImage = "" Then
                ' If no backslash is left, the whole link is kept as it is.
                If urlImage.IndexOf("\") >= 0 Then
                    urlImage = urlImage.Substring(0, urlImage.IndexOf("\"))
                End If
                videoInfo.urlImage = urlImage
                videoInfo.Image = GetImage(urlImage)
            End If

            If Not UrlVideo = "" Then
                videoInfo.urlVideo = UrlVideo
                Return videoInfo
            End If
            ' A thumbnail alone does not count; without a video link the result carries ErrorMsg.
            videoInfo.errInfo = ErrorMsg
            Return videoInfo
        Catch ex As Exception
            videoInfo.errInfo = "Exception:" & ex.Message
            Return videoInfo
        End Try
    End Function
End Module
