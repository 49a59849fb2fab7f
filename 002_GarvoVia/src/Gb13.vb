''' <summary>
''' Turns a page into a VideoInfo in one of two ways. If the page's first embed element points at a
''' youtube.com/v/ player, the whole job is delegated to YouTube.GetInfo and its result returned as
''' is. Otherwise the title, the image_src jpg and the entry_video flv address are read from the
''' page itself. Empty or Exception-prefixed responses and thrown exceptions are reported through
''' errInfo.
''' </summary>
Module Gb13

    Function GetInfo(ByVal url As String) As VideoInfo
        Dim info As New VideoInfo()

        Try
            Dim html As String = EasyHttp.Send(url, "", EasyHttp.HTTPMethod.GET, "", Nothing, "", "", "application/x-www-form-urlencoded")
            Dim embed As String
            If html = "" Then
                info.errInfo = ErrorMsg
                Return info
            End If
            If html.StartsWith("Exception") Then
                info.errInfo = html
                Return info
            End If
            ' The lazy match takes only the first embed element, up to its closing tag.
            embed = regGet(html, "<embed[\s\S]+?</embed>", True)
            'check if in html
            If Not embed = "" Then
                'check if url is youtube url
                Dim youtubeUrl As String = "http://www.youtube.com/watch?v="
                Dim video_id As String = regGet(embed, "http://.*youtube.com/v/[\w\-_]+", True)

                If Not video_id = "" Then
                    ' The id is the last path segment: .../v/abc_12 gives abc_12, which is
                    ' appended to the watch URL.
                    Dim id As String() = video_id.Split("/"c)
                    video_id = id(id.Length - 1)
                    url = youtubeUrl + video_id


                    info = YouTube.GetInfo(url)

                    Return info
                End If
            End If

            ' When no embedded YouTube player is found, the page is read directly.
            Dim title, image_url, video_url As String

            title = getTitle(html)
            If Not title = "" Then
                info.Title = title
            End If


            If ShowImage Then
                image_url = regGet(html, "image_src.*http.*jpg", True)
                If Not image_url = "" Then
                    image_url = getUrl(image_url)
                    info.urlImage = image_url
                    info.Image = Tools.GetImage(image_url)
                End If
            End If


            ' Backslashes are stripped after URL decoding, so escaped slashes such as http:\/\/
            ' become a usable address before getUrl extracts it.
            video_url = getUrl(UrlDecode(regGet(html, "entry_video.*rel=.*http.*flv", True)).Replace("\", ""))


            If Not video_url = "" Then
                info.urlVideo = video_url
                Return info
            End If

            info.errInfo = ErrorMsg
            Return info
        Catch ex As Exception
            info.errInfo = "Exception:" & ex.Message
            Return info
        End Try
    End Function

End Module
