''' <summary>
''' Resolves a Dailymotion page address into a VideoInfo. The result holds per-quality MP4
''' addresses, one chosen default address, a title and, optionally, a thumbnail. getInfo normalises
''' the address through info.getContentUrlFromUrl and reads the page from the shared info.ht cache
''' or from the network. It then tries three sources in turn: flashvars quality keys, the JSON
''' passed to buildPlayer, and stream_*_url pairs from the page or its embed page. The nested info
''' class holds state shared across all calls: the page cache, the login settings and the address
''' helpers.
''' </summary>
Public Class Dailymotion

    ''' <summary>
    ''' Failures come back as a VideoInfo with errInfo set rather than as exceptions; success sets
    ''' both DailymotionVideoUrls and urlVideo.
    ''' </summary>
    Public Shared Function getInfo(ByVal url As String) As VideoInfo
        Dim videoId As String = info.getContentUrlFromUrl(url)
        ' When an id can be found, the normalised address replaces the input, so cache keys and
        ' fetches use the form getContentUrlFromUrl builds.
        If String.IsNullOrEmpty(videoId) = False Then
            url = videoId
        End If
        Dim vi As New VideoInfo
        ' Returned when no embed page can be built and when no quality field ends up filled.
        Dim errMsg As String = "We are sorry, content not available, there are some reasons:" & vbCrLf _
            & "1, This video is not available for your country" & vbCrLf _
            & "2, This video is only suitable for viewers over 18 years of age" & vbCrLf & _
            "3, This video is disabled by family filter"

        Try
            Dim html As String = ""
            If info.ht IsNot Nothing AndAlso info.ht.ContainsKey(url) Then
                html = info.ht(url)
            Else
                html = EasyHttp.Send(url)
            End If

            ' EasyHttp.Send reports failures as text starting with "Exception". A 403 raises
            ' needLogin, but the method still returns the error below.
            If html.StartsWith("Exception") AndAlso html.Contains("403") Then
                RaiseEvent needLogin(url)
            End If
            If html.StartsWith("Exception") Then
                vi.Title = html
                vi.errInfo = html
                Return vi
            End If


            Dim urls As ArrayList = Nothing


            Dim lostVideoTitle As String = Tools.getUrl(Tools.regGet(html, """og:video"".*", True))


            ' The og:video address is used only to hand Vevo pages to vevo.getInfo. An address
            ' that Uri cannot parse throws, the empty Catch swallows it, and parsing continues.
            If lostVideoTitle <> "" Then
                Try
                    Dim uri As New Uri(lostVideoTitle)
                    If uri.Host.ToLower.Contains("vevo.com") Then
                        Return vevo.getInfo(lostVideoTitle)
                    End If
                Catch ex As Exception
                End Try

            End If


            Dim nUrls As VideoInfo.Dailymotion = Nothing
            Dim title As String = ""


            ' First source: when quality keys appear anywhere in the page, the decoded flashvars
            ' block is searched for "<quality>URL":"http..." pairs, which later go through the
            ' same splitting loop as the stream pairs.
            If Tools.regGet(html, "(ld|sd|hq|hd|hd720|hd1080)URL", True) <> "" Then
                Dim s As String = Tools.UrlDecode(Tools.regGet(html, "flashvars\s+=[\s\S]+?\}", True))
                urls = Tools.regGetAll(s, """(ld|sd|hq|hd|hd720|hd1080)URL"":""http.*?""")
            End If
            If urls Is Nothing OrElse urls.Count = 0 Then
                ' Second source, tried only when the first found nothing: the object passed to
                ' buildPlayer is parsed as JSON, and its metadata supplies the title and a
                ' qualities map keyed by height.
                Dim buildStr As String = Tools.regGet(Tools.regGet(html, "buildPlayer\(.*", True), "{.*}", True)
                If String.IsNullOrEmpty(buildStr) = False Then
                    vi.addLogs(" parse urls from html5 player...")
                    Dim build As Newtonsoft.Json.Linq.JObject = Newtonsoft.Json.Linq.JObject.Parse(buildStr)
                    If (build IsNot Nothing) Then
                        Dim metadata As Newtonsoft.Json.Linq.JObject = build("metadata")
                        If metadata IsNot Nothing Then
                            Dim qualities As Newtonsoft.Json.Linq.JObject = metadata("qualities")
                            title = metadata("title")

                            If qualities IsNot Nothing Then
                                ' Heights map as 240 to ld, 380 to sd, 480 to hq, 720 to hd720 and
                                ' 1080 to hd1080. The "auto" entries are logged but match no Case,
                                ' so they fill no field.
                                Dim types() As String = New String() {"auto", "240", "380", "480", "720", "1080"}
                                For Each type As String In types
                                    Dim jarr As Newtonsoft.Json.Linq.JArray = qualities(type)
                                    If jarr IsNot Nothing Then
                                        For Each jobj As Newtonsoft.Json.Linq.JObject In jarr
                                            Dim t As String = jobj("type")
                                            Dim u As String = jobj("url")
                                            ' HLS entries are skipped. A later MP4 entry of the
                                            ' same height overwrites an earlier one.
                                            If t = "application/x-mpegURL" Then
                                            ElseIf t = "video/mp4" Then
                                                vi.addLogs(String.Format("{0} -> {1}", type, u))
                                                If nUrls Is Nothing Then nUrls = New VideoInfo.Dailymotion()
                                                Select Case type
                                                    Case "240"
                                                        nUrls.ldURL = u
                                                    Case "380"
                                                        nUrls.sdURL = u
                                                    Case "480"
                                                        nUrls.hqURL = u
                                                    Case "720"
                                                        nUrls.hd720URL = u
                                                    Case "1080"
                                                        nUrls.hd1080URL = u
                                                End Select
                                            End If
                                        Next
                                    End If
                                Next
                            End If
                        End If
                    End If
                End If
            End If
            Dim vurl As String = ""
            ' Third source, used when the JSON path filled nothing. Flashvars pairs are used if
            ' found; otherwise the embed page is fetched (cache first) and searched for
            ' stream_*_url pairs.
            If nUrls Is Nothing Then
                If urls Is Nothing OrElse urls.Count = 0 Then
                    Dim thtml As String = info.getContentUrlFromUrl(url, True)
                    If thtml <> "" Then
                        If info.ht IsNot Nothing AndAlso info.ht.ContainsKey(thtml) Then
                            html = info.ht(thtml)
                        Else
                            html = EasyHttp.Send(thtml)
                        End If
                    Else
                        vi.errInfo = errMsg
                        Return vi
                    End If
                End If

                nUrls = New VideoInfo.Dailymotion()
                If urls Is Nothing OrElse urls.Count = 0 Then urls = Tools.regGetAll(html, """stream_[\w]+_url"":"".*?""")


                For Each u As String In urls
                    vi.addLogs(u)
                    ' A match of the form "stream_h264_hd_url":"<escaped address>" becomes
                    ' stream_h264_hd_url#<address> once the quoted colon is replaced and the
                    ' quotes and backslashes are stripped. It is then split into key and address.
                    u = u.Replace(""":""", "#").Replace("""", "").Replace("\", "").Trim
                    vi.addLogs(" #" & u)
                    If u.Contains("#") Then
                        Dim us() As String = u.Split("#"c)

                        ' hd1080 and hd720 come before hd in the pattern, so
                        ' stream_h264_hd1080_url yields hd1080. A key with no recognised quality
                        ' is stored as sd.
                        Dim qu As String = Tools.regGet(us(0), "(hd1080|hd720|ld|sd|hq|hd)", True)
                        Dim newUrl As String = us(1)

                        If newUrl <> "" Then
                            Try
                                Dim uri As New Uri(newUrl)
                                Dim ext As String = uri.AbsolutePath
                                If ext.ToLower.Trim.EndsWith("m3u8") = False Then
                                    If qu = "sd" OrElse qu = "" Then nUrls.sdURL = newUrl
                                    If qu = "ld" Then nUrls.ldURL = newUrl

                                    If qu = "hq" Then nUrls.hqURL = newUrl
                                    ' A plain hd address fills whichever HD fields are still
                                    ' empty. Resolution text in the address then overrides the
                                    ' matching field, so an address containing 1280x720 always
                                    ' lands in hd720.
                                    If qu = "hd" Then
                                        If nUrls.hd720URL = "" Then nUrls.hd720URL = newUrl
                                        If nUrls.hd1080URL = "" Then nUrls.hd1080URL = newUrl
                                        If newUrl.Contains("1280x720") Then nUrls.hd720URL = newUrl
                                        If newUrl.Contains("1920x1080") Then nUrls.hd1080URL = newUrl
                                    End If
                                    If qu = "hd720" Then nUrls.hd720URL = newUrl
                                    If qu = "hd1080" Then nUrls.hd1080URL = newUrl

                                End If
                            Catch ex As Exception

                            End Try
                        End If
                    End If

                Next
            End If
            ' A JSON title only has invalid characters removed. Otherwise the page title is used
            ' with the site suffix stripped.
            If String.IsNullOrEmpty(title) Then
                title = Tools.getTitle(html).Replace("- Video Dailymotion", "").Trim
            Else
                title = Tools.RemoveInvalidChars(title)
            End If
            If title <> "" Then
                vi.Title = title
            End If


            If GarvoVia.ShowImage Then
                ' The escaped thumbnail_url field is tried first, then the og:image tag.
                Dim image As String = Tools.getUrl(Tools.regGet(html, """thumbnail_url"":"".*?""", True).Replace("\", "").Trim)
                If image = "" Then
                    image = Tools.getUrl(Tools.regGet(html, """og:image"".*""", True))
                End If
                If image <> "" Then
                    vi.urlImage = image
                    vi.Image = Tools.GetImage(image)
                End If
            End If
            vi.DailymotionVideoUrls = nUrls
            ' Pick order is hd720, hq, sd, hd1080, ld. For example, with only sd and hd1080
            ' filled, urlVideo gets the sd address.
            If vurl = "" Then vurl = nUrls.hd720URL
            If vurl = "" Then vurl = nUrls.hqURL
            If vurl = "" Then vurl = nUrls.sdURL
            If vurl = "" Then vurl = nUrls.hd1080URL
            If vurl = "" Then vurl = nUrls.ldURL
            ' With nothing playable, the page's error block is logged after its Unicode escapes
            ' are converted, and the title becomes the page's JSON title field, which may be
            ' empty.
            If vurl = "" Then
                Dim err2 As String = Tools.regGet(html, """error"":\{.*?}", True)
                err2 = Tools.convertUnicodeToString(err2)
                Dim title2 As String = Tools.RemoveInvalidChars(Tools.regGet(html, """title"":"".*?""", True).Replace("""title"":""", "").Replace("""", "").Trim)
                Dim msg As String = Tools.regGet(html, """message"":"".*?""", True).Replace("""message"":""", "").Replace("""", "").Trim
                vi.addLogs(err2)
                vi.Title = title2
            End If
            If vurl = "" Then
                vi.errInfo = errMsg
                Return vi
            End If

            vi.urlVideo = vurl
            Return vi
        Catch ex As Exception
            ' Any exception ends here, including malformed JSON rejected by JObject.Parse.
            vi.errInfo = "Excepion:" & ex.Message
            Return vi
        End Try
    End Function


    ''' <summary>
    ''' Raised only by getInfo, with the normalised address, when a fetch reports 403.
    ''' </summary>
    Public Shared Event needLogin(ByVal url As String)

    Public Class info
        Public Shared ReadOnly Property exampleUrl() As String
            Get
                Return "http://www.dailymotion.com/video/x15urjx_what-to-watch-sec-vs-pac-12_sport"

            End Get
        End Property

        Public Shared Property loginUrl As String = "http://www.dailymotion.com/login?restricted_action=1&urlback=%2Fprofile"
        Public Shared ReadOnly Property loginWindowSize() As Size
            Get
                Return New Size(900, 500)
            End Get
        End Property

        Public Shared Property loggedinSuccessFlag As String = "homepage_cont"



        ''' <summary>
        ''' Id sources are tried in order: a #video= fragment, the first word run ending in an
        ''' underscore, then the segment after video/ or playlist/. For a path ending
        ''' video/x15urjx_what-to-watch the result is x15urjx, because earlier runs such as www end
        ''' at a dot. Returns an empty string when no id is found.
        ''' </summary>
        Public Shared Function getContentUrlFromUrl(ByVal url As String, Optional ByVal embed As Boolean = False)
            Dim videoId As String = ""
            If url.Contains("#video=") Then
                videoId = Tools.regGet(url, "#video=\w+", True).Replace("#video=", "").Trim
            Else
                videoId = Tools.regGet(url, "\w+?_", True).Replace("_", "")
                If videoId = "" Then
                    videoId = Tools.regGet(url, "(video|playlist)/\w+", True)
                    videoId = Tools.regReplace(videoId, "(video|playlist)/", "").Replace("_", "").Trim
                End If
            End If


            If videoId <> "" Then
                ' The embed form serves getInfo's last fallback. An address already containing
                ' /video/ is returned unchanged, so its slug is kept.
                If embed Then
                    Return "http://www.dailymotion.com/embed/video/" & videoId
                Else
                    If url.Contains("/video/") Then Return url
                    Return "http://www.dailymotion.com/video/" & videoId
                End If

            End If
            Return ""
        End Function

        Public Shared Function getVideoUrlFromHtml(ByVal html As String) As String
            Dim videoUrl As String = ""
            ' Returns the first entry in the quoted key-and-value form that getInfo later splits,
            ' or an empty string when there is none.
            Dim urls As ArrayList = Tools.regGetAll(html, """stream_[\w]+_url"":"".*?""")
            If urls.Count > 0 Then Return urls(0)
            Return ""
        End Function

        Public Shared Property ht() As Hashtable = Nothing

        Public Shared Property isLoggedIn As Boolean = False

        ''' <summary>
        ''' Creates the table on first use and replaces any earlier entry for the same address;
        ''' getInfo reads it before fetching.
        ''' </summary>
        Public Shared Sub addHashTable(ByVal url As String, ByVal html As String)
            If ht Is Nothing Then ht = New Hashtable()
            If ht.ContainsKey(url) Then ht.Remove(url)
            ht.Add(url, html)
        End Sub
    End Class
End Class
