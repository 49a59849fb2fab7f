' Turns a video page address into downloadable media links by querying outside parsing services,
' then fills a VideoInfo with the title, a single or segmented URL list, a size and an extension.
' flvdotcn.getInfo asks one service and keeps the first result that matches an ordered quality
' list. FLVCDHelper.getInfo queries an interface endpoint and passes each link through per-host
' rewriting in getVideoURL. Whenever that leaves errInfo set, it starts over with getInfo2, which
' scrapes the service's HTML page instead. Failures are reported through errInfo rather than
' thrown.
Imports System.Web
Imports System.IO
Imports Newtonsoft.Json.Linq

Public Class flvdotcn
    Public Shared Function getInfo(ByVal url As String) As VideoInfo
        Dim info As New VideoInfo
        Try
            ' The target address is Base64-encoded before it goes into the query string, and the
            ' same encoded form is reused for the referer.
            Dim b64url As String = Tools.Base64.Encoder(url)
            Dim apistr = String.Format("https://www.flvxz.com/getFlv.php?url={0}&_=1422065193351", b64url, Tools.GetAutoNameFromTime(False).Replace("-", ""))
            Dim jsonreferer = "http://flv.cn/?url=" & b64url
            Dim jsonStr = EasyHttp.Send(apistr, jsonreferer)
            ' EasyHttp.Send signals failure by returning text that begins with "Exception", so
            ' that text becomes the error message as it is.
            If jsonStr.StartsWith("Exception") Then
                info.errInfo = jsonStr
                Return info
            End If
            ' Each match is one result block, one per quality variant the service offers.
            Dim fileInfos As ArrayList = Tools.regGetAll(jsonStr, "flvout\('.*?'\)")
            Dim webpage = EasyHttp.Send(url, "", EasyHttp.HTTPMethod.GET, "", Nothing, "", "", "application/x-www-form-urlencoded")
            Dim title = Tools.getTitle(webpage)
            info.Title = title
            ' Order here is the preference order: the outer loop walks these labels, so a later
            ' label is only tried when no result contains any earlier one.
            Dim qualities As String() = New String() {"单段_高清_MP4", "单段_高清_FLV", "单段_标清_MP4", "分段_超清_MP4", "分段_高清_MP4", "分段_高清_FLV", "分段_标清_MP4", "分段_标清_FLV", "单段_高清_M3U8", "单段_标清_M3U8"}
            Dim matched As Boolean = False
            For Each itm In qualities
                For Each fileInfo As String In fileInfos
                    ' The quality span of every result is compared against the current preferred
                    ' label with Contains, so a label only has to appear inside the span text.
                    Dim quality As String = Tools.regGet(fileInfo, "<span class=""quality"">.*?</span>", True)
                    If quality.Contains(itm) Then
                        Dim itms As ArrayList = Tools.regGetAll(fileInfo, "<a class=""furl"".*?</a>")
                        Dim i As Integer = 0
                        Dim segs() As VideoInfo.VideoSegments = Nothing
                        ' Only one segment group (index 0) is ever built, and all of the chosen
                        ' result's links go into that one group.
                        ReDim Preserve segs(i)
                        segs(i) = New VideoInfo.VideoSegments
                        Dim urls As New ArrayList
                        For Each ii As String In itms
                            ' Keeps the first quoted http address in each anchor, with its quotes
                            ' removed.
                            Dim uurl As String = Tools.regGet(ii, """http.*?""", True).Replace("""", "").Trim
                            urls.Add(uurl)
                        Next
                        segs(i).videoUrls = urls
                        segs(i).size = getSegSize(urls)
                        ' Two or more links are stored as a segmented video. A single link goes to
                        ' urlVideo instead, and only that single-file case can set the m3u8 flag.
                        If urls.Count > 1 Then
                            info.SegmentVideoUrls = segs
                        Else
                            info.urlVideo = urls(0).ToString
                            If quality.ToLower.Contains("m3u8") Then
                                info.ism3u8 = True
                            End If
                        End If
                        matched = True
                        Exit For
                    End If
                Next
                ' The search stops once any match is set, whether single-file or segmented.
                If matched Then
                    Exit For
                End If
            Next

        Catch ex As Exception
            ' Exception messages have the service's domain masked before they reach the caller.
            info.errInfo = ex.Message.Replace("flvcd.com", "***.**")
        End Try
        Return info
    End Function

    ''' <summary>
    ''' Adds up the ContentLength of each URL's response. For example, segments reporting 1000 and
    ''' 2500 give 3500. If any segment reports a negative length such as -1, the whole result is 0.
    ''' An exception partway through returns the sum gathered so far.
    ''' </summary>
    Friend Shared Function getSegSize(ByVal urls As ArrayList) As Long
        Dim TotalFileSize As Long = 0
        Try
            For Each itm As String In urls
                ' The Using block closes each response once its length is read, so only headers
                ' are needed and the body is never consumed.
                Using res = EasyHttp.GetWebResponse(itm, Nothing)
                    Dim tnum As String = res.ContentLength
                    If IsNumeric(tnum) AndAlso CLng(tnum) >= 0 Then
                        TotalFileSize = TotalFileSize + tnum
                    Else
                        Return 0
                    End If
                End Using
            Next
        Catch ex As Exception
        End Try
        Return TotalFileSize
    End Function
End Class

''' <summary>
''' http://www.flvcd.com/
''' </summary>
Public Class FLVCDHelper
    ''' <summary>
    ''' Base parse page used by getInfo2 when it builds its query.
    ''' </summary>
    Public Shared ReadOnly Property FLVCDHelperURL As String
        Get
            Return "http://www.flvcd.com/parse.php"
        End Get
    End Property

    ''' <summary>
    ''' 4k720p|super,超清|high,高清|normal,标清
    ''' </summary>
    Public Shared Function getFLVCDIntefaceURL(ByVal url As String, Optional ByVal format As String = "super") As String
        ' The page address is URL-encoded, and format takes one of the keywords listed in the
        ' summary.
        Return String.Format("http://www.flvcd.com/interface/parsem-flvcd.php?url={0}&format={1}", Tools.UrlEncode(url), format)
    End Function

    ''' <summary>
    ''' The ByRef url is changed in place: the quality parameter is cut out, so later requests use
    ''' the bare address. For example, "…/v?yk_quality=videoSD" becomes "…/v" and returns "high".
    ''' With no such parameter, or an unrecognised value, the result stays "super".
    ''' </summary>
    Private Shared Function getYouKuQuality(ByRef url As String) As String
        Dim quality As String = "super"
        If url.Contains("yk_quality=") Then
            Dim strQuality As String = Tools.regGet(url, "\?yk_quality=video\w+", True)
            url = url.Replace(strQuality, "")
            Select Case strQuality
                Case "?yk_quality=videoHD"
                    quality = "super"
                Case "?yk_quality=videoSD"
                    quality = "high"
                Case "?yk_quality=videoLD"
                    quality = "normal"
            End Select
        End If
        Return quality
    End Function

    ''' <summary>
    ''' Primary path. Any error recorded here, caught or set directly, is thrown away and replaced
    ''' by the result of getInfo2.
    ''' </summary>
    Public Shared Function getInfo(ByVal url As String) As VideoInfo
        Dim info As New VideoInfo
        Try
            Dim quality As String = "super"
            Dim _uri As New Uri(url)
            Dim host = _uri.Host
            If host.Contains("youku.com") Then
                quality = getYouKuQuality(url)
            End If
            ' The page is fetched first, both to confirm it can be reached and to fall back on its
            ' own title. Some hosts need GB2312 decoding.
            Dim webpage = EasyHttp.Send(url, "", getHtmlCharset(host))
            If webpage.StartsWith("Exception") Then
                info.errInfo = webpage
                Return info
            End If
            'get information
            Dim infoUrl As String = getFLVCDIntefaceURL(url, quality)
            ' The interface replies in GB2312. Fields are tagged lines such as <R> for the title,
            ' <QX> for the quality and <N>…<&> for each segment.
            Dim flvcdInfo As String = EasyHttp.Send(infoUrl, "", "GB2312")
            ' The title is HTML-decoded, stripped of tags and cleaned of characters that are
            ' invalid in file names. If it ends up empty, the page title is used instead.
            Dim title As String = Tools.RemoveInvalidChars(Tools.RemoveHtmlTags(Tools.HtmlDecode(Tools.regGet(flvcdInfo, "<R>.*", True))))
            If title = "" Then
                title = Tools.getTitle(webpage)
                info.Title = title
            End If
            Dim vQuality As String = Tools.RemoveHtmlTags(Tools.regGet(flvcdInfo, "<QX>.*", True))
            info.addLogs("quality: " & vQuality)
            ' The pattern is non-greedy and matches across lines, so each <N>…<&> block is
            ' captured as one segment item.
            Dim segmentItems As ArrayList = Tools.regGetAll(flvcdInfo, "<N>[\s\S]+?<&>")
            If segmentItems.Count > 0 Then
                Dim i As Int16 = 0
                Dim segs() As VideoInfo.VideoSegments = Nothing
                ReDim Preserve segs(i)
                segs(i) = New VideoInfo.VideoSegments
                Dim urls As New ArrayList
                For Each item As String In segmentItems
                    ' The whole segment list is passed along because some hosts handle a single
                    ' segment differently.
                    Dim itemUrl = getVideoURL(host, item, segmentItems)
                    urls.Add(itemUrl)
                Next
                segs(i).videoUrls = urls
                segs(i).size = getSegSize(host, urls, webpage)
                If urls.Count > 1 Then
                    info.SegmentVideoUrls = segs
                Else
                    info.urlVideo = urls(0).ToString
                End If
                ' Working out the extension is best effort: a bad first link leaves ExtName unset
                ' and does not fail the call.
                Try
                    Dim link = urls(0).ToString
                    If link = "" Then
                        info.errInfo = "Could not parse this video URL."
                    Else
                        Dim _urlAbs As New Uri(link)
                        ' Takes the word characters of the path's extension, so ".hlv" gives
                        ' "hlv", which is then reported as mp4.
                        Dim ext_name As String = Tools.regGet(Path.GetExtension(_urlAbs.AbsolutePath), "\w+", True)
                        If Not ext_name = "" Then
                            ext_name = ext_name.Replace(".", "").Trim
                            Select Case ext_name
                                Case "hlv"
                                    info.ExtName = "mp4"
                                Case Else
                                    info.ExtName = ext_name
                            End Select
                        End If
                    End If
                Catch ex As Exception
                End Try
                info.Title = title
            Else
                info.errInfo = "Could not parse this video URL."
            End If
        Catch ex As Exception
            info.errInfo = ex.Message.Replace("flvcd.com", "***.**")
        End Try

        ' Any error, including one raised inside the Try, sends the request to the HTML-scraping
        ' path.
        If Not info.errInfo = "" Then
            info = getInfo2(url)
        End If
        Return info
    End Function

    ''' <summary>
    ''' Fallback path. It scrapes the service's normal result page and does not retry if it fails.
    ''' </summary>
    Public Shared Function getInfo2(ByVal url As String) As VideoInfo
        Dim info As New VideoInfo

        Try
            Dim quality As String = "super"
            Dim _uri As New Uri(url)
            Dim host = _uri.Host
            If host.Contains("youku.com") Then
                quality = getYouKuQuality(url)
            End If
            Dim webpage = EasyHttp.Send(url, "", getHtmlCharset(host))
            If webpage.StartsWith("Exception") Then
                info.errInfo = webpage
                Return info
            End If
            'get information
            Dim infoUrl As String = String.Format("{0}?kw={1}&flag=one&format={2}", FLVCDHelperURL, Tools.UrlEncode(url), quality)
            Dim flvcdInfo As String = EasyHttp.Send(infoUrl, "", "GB2312")
            ' The title is taken from a document.title assignment inside the page script. Text
            ' that contains the service's own site title means no real title was found, so it is
            ' treated as empty.
            Dim strTitle As String = Tools.regGet(flvcdInfo, "document.title[\s\=]+"".*?""", True)
            strTitle = Tools.regGet(strTitle, """.*?""", True).Replace("""", "")
            strTitle = Tools.RemoveInvalidChars(strTitle)
            If strTitle.Contains("FLVCD硕鼠官网") Then
                strTitle = ""
            End If
            If strTitle = "" Then
                strTitle = Tools.getTitle(webpage)
            End If
            ' Download links appear as anchors whose click handler cancels navigation. When there
            ' are none, the links are read from the hidden "inf" field instead.
            Dim ItemOuter As ArrayList = Tools.regGetAll(flvcdInfo, "<a href="".*alert\(\);return false.*?>")
            If ItemOuter.Count = 0 Then
                ItemOuter.Clear()
                Dim inf As String = Tools.regGet(Tools.regGet(Tools.regGet(flvcdInfo, "name=""inf""\s+value="".*?""", True), "value="".*?""", True), """.*?""", True).Replace("""", "")
                ' That field holds the links separated by '|', and empty or blank pieces are
                ' skipped.
                Dim strs As String() = inf.Split(New Char() {"|"c})
                For Each itm In strs
                    If Not itm.Trim = "" Then
                        ItemOuter.Add(itm)
                    End If
                Next
            End If
            If ItemOuter.Count > 0 Then
                Dim i As Int16 = 0
                Dim segs() As VideoInfo.VideoSegments = Nothing
                ReDim Preserve segs(i)
                segs(i) = New VideoInfo.VideoSegments
                Dim urls As New ArrayList
                For Each strItem As String In ItemOuter
                    Dim itemUrl As String = Tools.getUrl(strItem)
                    urls.Add(itemUrl)
                Next
                segs(i).videoUrls = urls
                ' Only the host check in getSegSize decides whether the sizes are actually
                ' measured. For every other host the size is 0.
                segs(i).size = getSegSize(host, urls, webpage)
                If urls.Count > 1 Then
                    info.SegmentVideoUrls = segs
                Else
                    info.urlVideo = urls(0).ToString
                End If
                info.Title = strTitle
            Else
                info.errInfo = "Could not parse this video URL."
            End If
        Catch ex As Exception
            info.errInfo = ex.Message.Replace("flvcd.com", "***.**")
        End Try
        Return info
    End Function

    ''' <summary>
    ''' Returns GB2312 for hosts whose pages need that decoding, and an empty string for all others.
    ''' </summary>
    Private Shared Function getHtmlCharset(ByVal host As String) As String
        Dim coharsetSites As String() = New String() {"sohu.com", "youku.soufun.com", "tv.people.com.cn", "v.zol.com.cn", "kumi.cn"}
        For Each itm In coharsetSites
            If host.Contains(itm) Then
                Return "GB2312"
            End If
        Next
        Return ""
    End Function

    Private Shared Function getVieoUrlRegexp(ByVal host As String) As String
        If host.Contains("iqiyi.com") Then
            Return "<C>.*"
        Else
            Return "<U>.*"
        End If
    End Function

    ''' <summary>
    ''' Accepts the content if it parses as an absolute URI. Otherwise it Base64-decodes the content
    ''' and tries again, and returns an empty string if both attempts fail.
    ''' </summary>
    Private Shared Function getValidUrl(ByVal content As String) As String
        Try
            Dim uri As New Uri(content)
            Return uri.ToString
        Catch ex As Exception
            content = Tools.Base64.Decoder(content)
            Try
                Dim uri As New Uri(content)
                Return uri.ToString
            Catch ex1 As Exception
            End Try
        End Try
        Return ""
    End Function

    Private Shared Function getSegSize(ByVal host As String, ByVal urls As ArrayList, ByVal webpage As String) As Long
        ' Only this host family gets real sizes, by requesting each segment in turn.
        If host.Contains("tudou.com") Then Return flvdotcn.getSegSize(urls)
        Return 0
    End Function

    ''' <summary>
    ''' Uses the &lt;U&gt; link first and falls back to the &lt;C&gt; link, then applies
    ''' host-specific rewrites on top of that choice.
    ''' </summary>
    Private Shared Function getVideoURL(ByVal host As String, ByVal item As String, ByVal segmentItems As ArrayList) As String
        Dim href2 = getValidUrl(Tools.RemoveHtmlTags(Tools.regGet(item, "<U>.*", True)))
        Dim href1 = getValidUrl(Tools.RemoveHtmlTags(Tools.regGet(item, "<C>.*", True)))
        Dim href As String = href2
        If href = "" Then
            href = href1
        End If
        If host.Contains("iqiyi.com") Then
            ' For this host, the <C> link leads to a document, and the real media URL is pulled
            ' out of that document's text.
            Dim _c = EasyHttp.Send(href1, "", EasyHttp.HTTPMethod.GET, "", Nothing, "", "", "application/x-www-form-urlencoded")
            href = Tools.getUrl(_c)
        ElseIf host.Contains("pptv.com") Then
            If Not href1 = "" Then
                Dim _c = EasyHttp.Send(href1, "", EasyHttp.HTTPMethod.GET, "", Nothing, "", "", "application/x-www-form-urlencoded")
                Dim serverHost = Tools.RemoveHtmlTags(Tools.regGet(_c, "<server_host>.*?</server_host>", True))
                ' The fixed host and port in the <U> link are swapped for the server host given in
                ' the document fetched from the <C> link.
                href = href2.Replace("v.pptv.com:80", serverHost)
            End If
        ElseIf host.Contains("sohu.com") Then
            Dim _uriV2 As New Uri(href2)
            Dim scheme As String = Tools.regGet(href2, "new=/.*", True)
            ' The link is rebuilt as plain http with the same host, path and query, then
            ' requested, and the final address after any redirects is returned directly.
            Dim v2href As String = String.Format("http://{0}{1}", _uriV2.Host, _uriV2.PathAndQuery)
            Dim _res = EasyHttp.GetWebResponse(v2href, Nothing)
            If Not _res Is Nothing Then
                Dim _url As String = _res.ResponseUri.ToString
                _res.Close()
                Return _url
            End If
        ElseIf host.Contains("tudou.com") Then
            ' The extra lookup happens only for single-segment videos. Entity-escaped ampersands
            ' are restored before the URL is extracted.
            If segmentItems.Count = 1 Then
                Dim c = EasyHttp.Send(href1, "", EasyHttp.HTTPMethod.GET, "", Nothing, "", "", "application/x-www-form-urlencoded")
                c = c.Replace("&amp;", "&")
                href = Tools.getUrl(c)
            End If
        ElseIf host.Contains("youku.com") Then
            Dim _uriV2 As New Uri(href)
            Dim tQuery As String = _uriV2.Query
            ' Slashes and plus signs inside the query string are percent-encoded so they are not
            ' read as path separators or spaces.
            Dim Query = tQuery.Replace("/", "%2F").Replace("+", "%2B")
            href = href.Replace(tQuery, Query)
        End If

        Return href
    End Function
End Class
