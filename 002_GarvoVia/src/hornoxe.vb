''' <summary>
''' Scrapes a page, fetched once, into a VideoInfo. The title comes from the page title, the
''' thumbnail from a URL-encoded link ending in jpg, and the video from text that starts with http
''' and ends in flv. The thumbnail is downloaded only when ShowImage is set. An empty response or
''' one starting with Exception returns early, and a caught exception is stored too, so callers
''' check errInfo rather than catching.
''' </summary>
Module hornoxe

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

            'file=http%3A%2F%2Fwww.hornoxe.com%2Fmedias%2Fswf%2Fvideos%2Fcache%2Ffull%2F2222-reporterin-pullert-schwerer-sturz-vom-fahrrad-letzter-moment%2F2222-reporterin-pullert-schwerer-sturz-vom-fahrrad-letzter-moment.swf

            Dim urlImage As String = regGet(httpContent, "http%3A%2F%2.*jpg")
            Dim Title As String = getTitle(httpContent)
            If Title <> "" Then
                videoInfo.Title = Title
            End If
            If ShowImage Then
                If urlImage <> "" Then
                    urlImage = UrlDecode(urlImage)
                    videoInfo.urlImage = urlImage
                    videoInfo.Image = Tools.GetImage(urlImage)
                End If
            End If

            ' The greedy .* runs to the last flv on the matched line.
            Dim UrlVideo As String = regGet(httpContent, "http.*flv")
            If UrlVideo <> "" Then
                videoInfo.urlVideo = UrlDecode(UrlVideo)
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
End Module
