' Turns a page URL into a downloadable video URL. The last hyphen-separated piece of the URL path
' is used as an ID to fetch an embed page, which is scraped for the title, thumbnail, an auth
' token and a set of brace-delimited items. Among items with a numeric width, the widest wins, and
' its uri plus "?" and the token becomes the result. A malformed URL makes the Uri constructor
' throw into the Catch, so it ends up as errInfo like any other failure.
Imports System.Web
Imports System.IO.Stream
Imports System.Web.HttpUtility
Module Break
    Function getInfo(url As String) As VideoInfo
        Dim vInfo As VideoInfo = New VideoInfo()
        Try
            Dim videoId As String = ""
            Dim uri as Uri = new Uri(url)
            Dim AbsolutePath as String = uri.AbsolutePath
            ' Example: the path "/video/funny-cat-12345" splits into "/video/funny", "cat" and
            ' "12345", so the ID is "12345". A path with no hyphen yields the whole path as the
            ' ID.
            Dim arrPath As String() = AbsolutePath.Split("-"c)
            videoId = arrPath(arrPath.Length-1)
            If videoId<>"" Then
                Dim embedUrl As String = String.Format("http://www.break.com/embed/{0}", videoId)

                Dim source_content As String = EasyHttp.Send(embedUrl)
                ' A body containing "sitemap404msg" is treated the same as an empty response, as a
                ' not-found page.
                If source_content = "" OrElse source_content.Contains("sitemap404msg") Then
                    vInfo.errInfo = ErrorMsg
                    Return vInfo
                End If
                If source_content.StartsWith("Exception") Then
                    vInfo.errInfo = source_content
                    Return vInfo
                End If

                Dim title As String = Tools.RemoveInvalidChars(Tools.regGet(source_content, """contentName"":[\s\""]+"".*?""").Replace("""", "").Replace("contentName:", "").Trim())

                If title <> "" Then
                    vInfo.Title = title
                End If

                If GarvoVia.ShowImage Then
                    Dim image_url As String = Tools.getUrl(Tools.regGet(source_content, """thumbUri"":.*"))

                    If image_url <> "" Then
                        vInfo.urlImage = image_url
                        vInfo.Image = Tools.GetImage(image_url)
                    End If
                End If

                ' The match covers the key, the quotes and the value; stripping the quotes and the
                ' "AuthToken:" prefix leaves the bare token that is appended below as a query
                ' string.
                Dim authToken As String = Tools.regGet(source_content, """AuthToken"":[\s\""]+"".*?""").Replace("""", "").Replace("AuthToken:", "").Trim()
                Dim videoJson As String = Tools.regGet(source_content, "\[[\s\S]+?\]")
                Dim items As ArrayList = Tools.regGetAll(source_content, "{[\s\S]+?}")
                ' hignQuality holds the largest width seen so far; it starts at 0, so any positive
                ' width is taken.
                Dim hignQuality As Integer = 0
                Dim highQualityUrl As String = ""
                If items.Count > 0 Then
                    For Each item As String In items
                        Dim width As String = Tools.regGet(Tools.regGet(item, "width.*"), "\d+")

                        If width <> "" AndAlso IsNumeric(width) Then
                            ' Only a strictly larger width replaces the current pick, so among
                            ' equal widths the first item wins. Example: widths 480, 720, 720
                            ' select the first 720 item.
                            If CDbl(width) > hignQuality Then
                                hignQuality = CInt(width)
                                highQualityUrl = Tools.getUrl(Tools.regGet(item, "uri.*")) & "?" & authToken
                                ' The ".wmv?" swap only applies when the extension sits directly
                                ' before the "?" appended above.
                                highQualityUrl = highQualityUrl.Replace(".wmv?", ".flv?")
                            End If
                        End If
                    Next
                End If

                Dim urlVideo As String = highQualityUrl
                If urlVideo <> "" Then
                    ' The chosen URL, token included, is URL-decoded before it is stored.
                    vInfo.urlVideo = Tools.UrlDecode(urlVideo)

                    Return vInfo
                Else
                    vInfo.errInfo = ErrorMsg
                    Return vInfo
                End If
            Else
                vInfo.errInfo = "Could not get video id."
                Return vInfo
            End If
        Catch err As Exception
            vInfo.errInfo = "Exception:" & err.Message
            Return vInfo
        End Try
    End Function
End Module
