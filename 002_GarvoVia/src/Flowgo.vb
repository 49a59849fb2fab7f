''' <summary>
''' Downloads a page and returns a VideoInfo. Its title comes from the URL's last path segment, and
''' its image and video addresses come from the ampersand-separated demand_preroll_source parameters
''' in the HTML. Empty or Exception-prefixed responses, and thrown exceptions, end up in errInfo
''' instead.
''' </summary>
Module flowgo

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


            Dim pageTitle As String
            Dim image_url As String
            Dim video_url As String

            image_url = ""
            video_url = ""
            pageTitle = ""

            ' The title is the last path segment without .html, so .../some-clip.html gives
            ' some-clip before invalid characters are removed.
            pageTitle = RemoveInvalidChars(url.Substring(url.LastIndexOf("/") + 1).Replace(".html", ""))

            If Not pageTitle = "" Then
                info.Title = pageTitle
            End If

            ' The parameter scan runs only when the page contains some http...flv text.
            Dim match As String = UrlDecode(regGet(html, "http.*flv", True))
            If Not match = "" Then
                Dim content As String = regGet(html, "demand_preroll_source.*flv", True)
                ' Each piece is a name=value pair. The first piece with http and png or jpg
                ' becomes the image, and here it is downloaded without checking ShowImage.
                Dim arr() As String = content.Split("&"c)
                For Each item As String In arr
                    If (item.Contains("http") And item.Contains("png")) OrElse (item.Contains("http") And item.Contains("jpg")) Then

                        If image_url = "" Then
                            image_url = getUrl(item)
                            info.urlImage = image_url
                            info.Image = Tools.GetImage(image_url)

                        End If
                    End If
                    If item.Contains("http") And item.Contains("flv") Then
                        If video_url = "" Then
                            video_url = UrlDecode(item.Substring(item.IndexOf("=") + 1))
                        End If
                    End If
                Next
            End If

            If Not video_url = "" Then
                info.urlVideo = video_url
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
