''' <summary>
''' Resolves a page to a VideoInfo. If the page carries a youtubecode attribute, the work goes to
''' YouTube.GetInfo. Otherwise it reads the title and og:image from the page, fetches a separate
''' media XML document named in the page, and searches that XML for the file entry matching the
''' video name.
''' </summary>
Module godtube

    Function getInfo(ByVal url As String) As VideoInfo
        Dim info As New VideoInfo()

        Try
            Dim html As String = EasyHttp.Send(url, "", EasyHttp.HTTPMethod.GET, "", Nothing, "", "", "application/x-www-form-urlencoded")
            If html = "" Then
                info.errInfo = ErrorMsg
                Return info
            End If
            If html.StartsWith("Exception") Then
                info.errInfo = html
                Return info
            End If


            ' Takes the quoted value after youtubecode=, so youtubecode="abc" gives abc. Any
            ' non-empty code returns YouTube.GetInfo's result directly.
            Dim youtube_code As String = regGet(regGet(html, "youtubecode="".*?""", True), """.*?""", True).Replace("""", "").Trim()
            If Not youtube_code = "" Then
                url = "http://www.youtube.com/watch?v=" & youtube_code
                info = YouTube.GetInfo(url)
                Return info
            End If

            Dim pageTitle As String
            Dim image_url As String
            Dim video_url As String

            image_url = ""

            pageTitle = getTitle(html)
            If ShowImage Then
                image_url = getUrl(regGet(html, "og:image.*content=.*", True))
                If Not image_url = "" Then
                    info.urlImage = image_url
                    info.Image = Tools.GetImage(image_url)
                End If
            End If

            If Not pageTitle = "" Then
                info.Title = pageTitle
            End If

            video_url = ""

            ' This is the second request. The title and image already set on info stay in place
            ' whatever the XML returns.
            Dim xml_url As String = regGet(html, "http://www\.godtube\.com/media/xml/\?v=[\S]+", True).Replace("""", "").Trim()
            ' The text after v= names the video that the XML's file entry must contain.
            Dim video_name As String = regGet(xml_url, "v=.*", True).Replace("v=", "")
            html = EasyHttp.Send(xml_url, "", EasyHttp.HTTPMethod.GET, "", Nothing, "", "", "application/x-www-form-urlencoded")

            video_url = regGet(html, [String].Format("file=[\w\/\:\d\._]+{0}.[\w\d]+", video_name.ToLower()), True).Replace("file=", "")

            If Not video_url = "" Then
                info.urlVideo = UrlDecode(video_url)
                Return info
            End If

            info.errInfo = ErrorMsg
            Return info
        Catch ex As Exception
            info.errInfo = "Excepion:" & ex.Message
            Return info
        End Try
    End Function

End Module
