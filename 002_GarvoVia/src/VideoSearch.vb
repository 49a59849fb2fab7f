Imports Newtonsoft.Json.Linq

''' <summary>
''' Search results (YouTube's results page) and the video lists of channel, playlist and course pages,
''' read by the video helper (youtube-dl); YouTube Data API answers are parsed by ParseYouTubeDataJson.
''' </summary>
Public Class VideoSearch
    Public Shared Event onVevoPlaylistGetting(ByVal title As String, ByVal totalCount As Integer, ByVal currentIndex As Integer)

    Private Shared htmlCache As New Hashtable
    Private Shared vevoStopped As Boolean = False

    ''' <summary>
    ''' Fetches a page once; later calls for the same address return the kept text. Failed fetches
    ''' ("Exception:…") are not kept.
    ''' </summary>
    Public Shared Function GetHtmlFromCache(ByVal url As String) As String
        SyncLock htmlCache
            If htmlCache.ContainsKey(url) Then Return htmlCache(url)
        End SyncLock
        Dim html As String = EasyHttp.Send(url)
        If html <> "" AndAlso Not html.StartsWith("Exception") Then
            SyncLock htmlCache
                htmlCache(url) = html
            End SyncLock
        End If
        Return html
    End Function

    ''' <summary>The length filter of GetSearchResult.</summary>
    Public Property Duration As SearchVideoDuration = SearchVideoDuration.Any

    ''' <summary>
    ''' Reads YouTube's results page (page 2 on with "page="): the videos of its ytInitialData, with the
    ''' category added to the keywords and Duration as the page's length filter.
    ''' </summary>
    Public Function GetSearchResult(ByVal from As SearchInfo.SearchFrom, ByVal key As String, ByVal page As Integer, ByVal category As String) As SearchInfo
        If from <> SearchInfo.SearchFrom.YouTube Then
            Return New SearchInfo With {.ErrorMessage = "Search is not available for " & from.ToString}
        End If
        Dim filters() As String = {"", "EgIYAQ%253D%253D", "EgIYAw%253D%253D", "EgIYAg%253D%253D"}
        Dim url As String = "http://www.youtube.com/results?search_query=" & Tools.UrlEncode((key & " " & category).Trim)
        If Duration <> SearchVideoDuration.Any Then url &= "&sp=" & filters(Duration)
        If page > 1 Then url &= "&page=" & page
        Dim html As String = EasyHttp.Send(url)
        Dim si As SearchInfo = ParseYouTubeResultsPage(html)
        si.FeedTitle = key
        If si.Entrys Is Nothing AndAlso si.ErrorMessage = "" Then si.ErrorMessage = If(html.StartsWith("Exception"), html, "No videos found")
        Return si
    End Function

    ''' <summary>
    ''' The videoRenderer items of a YouTube page's ytInitialData, in page order.
    ''' </summary>
    Public Shared Function ParseYouTubeResultsPage(ByVal html As String) As SearchInfo
        Dim si As New SearchInfo
        Dim json As String = Tools.regGet(html, "(?<=ytInitialData\s*=\s*)\{.+?\}(?=;\s*</script>)")
        If json = "" Then Return si
        Try
            Dim list As New List(Of SearchInfo.VideoEntry)
            For Each p As JProperty In JObject.Parse(json).Descendants.OfType(Of JProperty).Where(Function(x) x.Name = "videoRenderer")
                Dim v As JToken = p.Value
                Dim e As New SearchInfo.VideoEntry
                e.VideoID = CStr(v("videoId"))
                e.Title = CStr(v.SelectToken("title.runs[0].text"))
                e.Duration = If(CStr(v.SelectToken("lengthText.simpleText")), "")
                e.Seconds = Tools.FormatTimeFromString(e.Duration)
                e.ImageURL = If(CStr(v.SelectToken("thumbnail.thumbnails[0].url")), "")
                e.Pubdate = If(CStr(v.SelectToken("publishedTimeText.simpleText")), "")
                e.AuthorName = If(CStr(v.SelectToken("ownerText.runs[0].text")), "")
                e.Statistics = New SearchInfo.VideoStatistics With {.viewCount = If(CStr(v.SelectToken("viewCountText.simpleText")), "")}
                e.Link = "http://www.youtube.com/watch?v=" & e.VideoID
                list.Add(e)
            Next
            If list.Count > 0 Then si.Entrys = list.ToArray
            si.TotalResults = list.Count
        Catch ex As Exception
            si.ErrorMessage = ex.Message
        End Try
        Return si
    End Function

    Public Shared Function getYouTubeChannelVideos(ByVal url As String, ByVal nextPageToken As String) As SearchInfo
        Return readList(url, True)
    End Function

    ''' <summary>
    ''' Each video's title, artist and genres come from vevo's own video data; progress is raised
    ''' through onVevoPlaylistGetting, and getVevoPlaylistVideosStop ends the loop.
    ''' </summary>
    Public Shared Function getVevoPlaylistVideos(ByVal url As String) As SearchInfo
        vevoStopped = False
        Dim si As SearchInfo = readList(url, True)
        If si.Entrys Is Nothing Then Return si
        Dim done As New List(Of SearchInfo.VideoEntry)
        For i As Integer = 0 To si.Entrys.Length - 1
            If vevoStopped Then Exit For
            Dim e As SearchInfo.VideoEntry = si.Entrys(i)
            Dim title As String = "", duration As String = "", artist As String = "", genres As String = ""
            If vevo.getJsonInformation(e.Link, title, duration, artist, genres) Then
                e.Title = title
                e.Duration = duration
                e.ArtistName = artist
                e.Genres = genres
            End If
            RaiseEvent onVevoPlaylistGetting(e.Title, si.Entrys.Length, i + 1)
            done.Add(e)
        Next
        si.Entrys = done.ToArray
        Return si
    End Function

    Public Shared Sub getVevoPlaylistVideosStop()
        vevoStopped = True
    End Sub

    Public Shared Function getSafariBooksOnlinePlaylistVideos(ByVal url As String) As SearchInfo
        Return readList(url, True)
    End Function

    ''' <summary>
    ''' The files of each lesson are kept in lynda.info for lynda.getInfo.
    ''' </summary>
    Public Shared Function getLyndaOnlinePlaylistVideos(ByVal url As String) As SearchInfo
        Return readList(url, False)
    End Function

    Public Shared Function getRaiTVPlaylistVideos(ByVal url As String) As SearchInfo
        Return readList(url, True)
    End Function

    Public Shared Function getNHKOnlinePlaylistVideos(ByVal url As String) As SearchInfo
        Return readList(url, True)
    End Function

    Public Shared Function BuildYouTubeRelatedUrl(ByVal videoID As String) As String
        Return "http://www.googleapis.com/youtube/v3/search?part=snippet&type=video&maxResults=20&relatedToVideoId=" & Tools.UrlEncode(videoID)
    End Function

    ''' <summary>
    ''' Reads a YouTube Data API (v3) list: items with id or id.videoId, snippet and statistics.
    ''' </summary>
    Public Shared Function ParseYouTubeDataJson(ByVal json As String) As SearchInfo
        Dim si As New SearchInfo
        Try
            Dim jo As JObject = JObject.Parse(json)
            si.nextPageToken = CStr(jo("nextPageToken"))
            If jo("pageInfo") IsNot Nothing Then si.TotalResults = CInt(jo("pageInfo")("totalResults"))
            Dim list As New List(Of SearchInfo.VideoEntry)
            For Each item As JToken In jo("items").Children
                Dim e As New SearchInfo.VideoEntry
                e.VideoID = If(item("id").Type = JTokenType.Object, CStr(item("id")("videoId")), CStr(item("id")))
                Dim sn As JToken = item("snippet")
                If sn IsNot Nothing Then
                    e.Title = CStr(sn("title"))
                    e.Pubdate = CStr(sn("publishedAt"))
                    e.AuthorName = CStr(sn("channelTitle"))
                    If sn("thumbnails") IsNot Nothing AndAlso sn("thumbnails")("default") IsNot Nothing Then
                        e.ImageURL = CStr(sn("thumbnails")("default")("url"))
                    End If
                End If
                If item("statistics") IsNot Nothing Then
                    e.Statistics = New SearchInfo.VideoStatistics With {.viewCount = CStr(item("statistics")("viewCount"))}
                End If
                e.Link = "http://www.youtube.com/watch?v=" & e.VideoID
                list.Add(e)
            Next
            si.Entrys = list.ToArray
        Catch ex As Exception
            si.ErrorMessage = ex.Message
        End Try
        Return si
    End Function

    ''' <summary>
    ''' Runs the video helper on a list page (flat: titles and links only; else with each video's
    ''' files, which are kept for lynda.com lessons).
    ''' </summary>
    Private Shared Function readList(ByVal url As String, ByVal flat As Boolean) As SearchInfo
        Dim si As New SearchInfo
        Try
            Dim p As New Process
            With p.StartInfo
                .FileName = YouTubeDLHelper.YouTubeDLFile
                .Arguments = String.Format("{0} -J ""{1}""", If(flat, "--flat-playlist", "--ignore-errors"), url.Replace("""", ""))
                .UseShellExecute = False
                .RedirectStandardOutput = True
                .RedirectStandardError = True
                .CreateNoWindow = True
            End With
            p.Start()
            Dim errText As String = ""
            AddHandler p.ErrorDataReceived, Sub(s, e) If e.Data <> "" Then errText = e.Data
            p.BeginErrorReadLine()
            Dim json As String = p.StandardOutput.ReadToEnd
            p.WaitForExit()
            If Not json.Trim.StartsWith("{") Then
                si.ErrorMessage = errText
                Return si
            End If
            Dim jo As JObject = JObject.Parse(json)
            si.FeedTitle = CStr(jo("title"))
            si.AuthorName = If(CStr(jo("uploader")), si.FeedTitle)
            Dim list As New List(Of SearchInfo.VideoEntry)
            Dim items As IEnumerable(Of JToken) = If(jo("entries") IsNot Nothing, jo("entries").Children, {CType(jo, JToken)})
            For Each item As JToken In items
                If item.Type <> JTokenType.Object Then Continue For
                Dim e As New SearchInfo.VideoEntry
                e.VideoID = CStr(item("id"))
                e.Title = CStr(item("title"))
                e.Link = If(CStr(item("webpage_url")), CStr(item("url")))
                If e.Link <> "" AndAlso Not e.Link.Contains("://") Then e.Link = "http://www.youtube.com/watch?v=" & e.Link
                If item("duration") IsNot Nothing AndAlso item("duration").Type <> JTokenType.Null Then
                    e.Seconds = CInt(item("duration"))
                    e.Duration = Tools.FormatTimeFromSecondsToHHMMSS(e.Seconds)
                End If
                e.Pubdate = CStr(item("upload_date"))
                e.AuthorName = CStr(item("uploader"))
                e.ImageURL = CStr(item("thumbnail"))
                e.Lesson = e.Title
                If item("height") IsNot Nothing Then e.Resolution = CStr(item("height"))
                If item("formats") IsNot Nothing Then
                    Dim formats As New List(Of SearchInfo.LyndaVideoFormat)
                    For Each f As JToken In item("formats").Children
                        formats.Add(New SearchInfo.LyndaVideoFormat With {.Extension = CStr(f("ext")), .Resolution = CStr(f("height")), .FileUrl = CStr(f("url"))})
                    Next
                    lynda.info.addVideoFormatsIntoHashTable(e.Link, formats.ToArray)
                End If
                list.Add(e)
            Next
            si.Entrys = list.ToArray
            si.TotalResults = list.Count
        Catch ex As Exception
            si.ErrorMessage = ex.Message
        End Try
        Return si
    End Function
End Class
