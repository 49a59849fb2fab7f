''' <summary>
''' The search panel of the download tab (tiles, preview, channel and playlist windows) in the program's main window
''' (frmMain's default instance, which the tiles and the preview call), with pages served on 127.0.0.1 as the proxy
''' of every request, the video helper's (youtube-dl) included.
''' </summary>
Public Class SearchTests
    Implements IDisposable

    Private Const Flags As Reflection.BindingFlags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
    Private Shared ReadOnly Pages As New Dictionary(Of String, String)
    Private Shared ReadOnly Requests As New List(Of String)
    Private Shared ReadOnly Jpeg() As Byte
    Private Shared ReadOnly server As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
    Private ReadOnly tab As VideoDownloadCapture.ctl_VideoDownload

    Shared Sub New()
        Dim video = Function(id As String, title As String, length As String) String.Format("{{""videoRenderer"":{{""videoId"":""{0}"",""title"":{{""runs"":[{{""text"":""{1}""}}]}},""lengthText"":{{""simpleText"":""{2}""}},""thumbnail"":{{""thumbnails"":[{{""url"":""http://i.ytimg.com/vi/{0}/default.jpg""}}]}}}}}}", id, title, length)
        Dim page = Function(data As String) "<html><script>var ytInitialData = " & data & ";</script></html>"
        Pages("/results?search_query=cats") = page("{""contents"":{""list"":[" & video("cat00000001", "Funny cats", "10:01") & ",{""channelRenderer"":{""channelId"":""UCx""}}," & video("cat00000002", "Cat piano", "1:02:03") & "]}}")
        Pages("/user/NASAtelevision/videos") = page("{""metadata"":{""channelMetadataRenderer"":{""title"":""Space""}},""contents"":{""twoColumnBrowseResultsRenderer"":{""tabs"":[{""tabRenderer"":{""selected"":true,""content"":{""richGridRenderer"":{""contents"":[{""richItemRenderer"":{""content"":" & video("chan0000001", "Moon", "3:05") & "}},{""richItemRenderer"":{""content"":" & video("chan0000002", "Mars", "0:45") & "}}]}}}}]}}}")
        Pages("/playlist?list=PLcats") = page("{""contents"":{""twoColumnBrowseResultsRenderer"":{""tabs"":[{""tabRenderer"":{""selected"":true,""content"":{""sectionListRenderer"":{""contents"":[{""itemSectionRenderer"":{""contents"":[{""playlistVideoListRenderer"":{""playlistId"":""PLcats"",""contents"":[{""playlistVideoRenderer"":{""videoId"":""list0000001"",""title"":{""runs"":[{""text"":""List A""}]},""lengthSeconds"":""61""}},{""playlistVideoRenderer"":{""videoId"":""list0000002"",""title"":{""runs"":[{""text"":""List B""}]},""lengthSeconds"":""62""}}]}}]}}]}}}}]}}}")
        Pages("/results?search_query=dogs") = "<html>no data</html>"
        Pages("/youtube/v3/search?part=snippet&type=video&maxResults=20&relatedToVideoId=cat00000002") = "{""items"":[{""id"":{""videoId"":""rel00000001""},""snippet"":{""title"":""Related one""}},{""id"":""rel00000002"",""snippet"":{""title"":""Related two""},""statistics"":{""viewCount"":""99""}}]}"
        Using b As New Bitmap(12, 9), ms As New IO.MemoryStream
            b.Save(ms, Imaging.ImageFormat.Jpeg)
            Jpeg = ms.ToArray
        End Using
        server.Start()
        Dim t As New Threading.Thread(AddressOf Serve) With {.IsBackground = True}
        t.Start()
    End Sub

    Public Sub New()
        Dim proxy As String = "http://127.0.0.1:" & CType(server.LocalEndpoint, Net.IPEndPoint).Port
        Net.WebRequest.DefaultWebProxy = New Net.WebProxy(proxy)
        Environment.SetEnvironmentVariable("http_proxy", proxy)
        VideoDownloadCapture.My.MyProject.Forms.frmMain.Show()
        tab = VideoDownloadCapture.My.MyProject.Forms.frmMain.tabDownload
        VideoDownloadCapture.Config.VideoFormatConfirm = False
        VideoDownloadCapture.Config.DownloadAuto = False
        VideoDownloadCapture.Config.DownloadDeleteConfirm = False
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Raise(tab.lvDownload, "OnKeyDown", New KeyEventArgs(Keys.Control Or Keys.A))
        Raise(tab.lvDownload, "OnKeyDown", New KeyEventArgs(Keys.Delete))
    End Sub

    ''' <summary>Answers each proxy request (absolute URL) from the Pages entry its path and query start with; .jpg paths get Jpeg; else 404.</summary>
    Private Shared Sub Serve()
        Do
            Dim c As Net.Sockets.TcpClient = server.AcceptTcpClient()
            Threading.ThreadPool.QueueUserWorkItem(
                Sub()
                    Using s As Net.Sockets.NetworkStream = c.GetStream(), r As New IO.StreamReader(s)
                        Dim target As String = r.ReadLine().Split(" "c)(1)
                        While r.ReadLine() <> "" : End While
                        Dim path As String = If(target.Contains("://"), New Uri(target).PathAndQuery, target)
                        SyncLock Requests
                            Requests.Add(path)
                        End SyncLock
                        Dim key As String = Pages.Keys.FirstOrDefault(Function(k) path.StartsWith(k))
                        Dim body() As Byte = If(path.EndsWith(".jpg"), Jpeg, If(key Is Nothing, Nothing, Text.Encoding.UTF8.GetBytes(Pages(key))))
                        Dim head() As Byte = Text.Encoding.ASCII.GetBytes(String.Format("HTTP/1.0 {0}" & vbCrLf & "Content-Length: {1}" & vbCrLf & "Connection: close" & vbCrLf & vbCrLf, If(body Is Nothing, "404 Not Found", "200 OK"), If(body Is Nothing, 0, body.Length)))
                        s.Write(head, 0, head.Length)
                        If body IsNot Nothing Then s.Write(body, 0, body.Length)
                    End Using
                    c.Close()
                End Sub)
        Loop
    End Sub

    ''' <summary>Raises a control's event as the user's click or key does (its protected On… method).</summary>
    Private Shared Sub Raise(ByVal c As Control, ByVal method As String, ByVal e As EventArgs)
        GetType(Control).GetMethod(method, Flags).Invoke(c, {e})
    End Sub

    Private Function Tiles() As VideoDownloadCapture.SearchItem()
        Return tab.Panel_ShowSearchResult.Controls.OfType(Of VideoDownloadCapture.SearchItem).ToArray
    End Function

    Private Function ListedUrls() As String()
        Return tab.lvDownload.Items.Cast(Of VideoDownloadCapture.ctl_download_item).Select(Function(i) i.URL & " " & i.Title).ToArray
    End Function

    Private Function SearchCats() As VideoDownloadCapture.SearchItem()
        tab.txtKeywords.Text = "cats"
        Raise(tab.txtKeywords, "OnKeyDown", New KeyEventArgs(Keys.Enter))
        Assert.True(WaitFor(Function() Tiles.Length = 2 AndAlso Not tab.isSearching))
        Return Tiles()
    End Function

    <Fact>
    Public Sub Search_KeywordsGiveTilesWithTitlesDurationsAndImages_EmptyKeywordsDoNothing()
        tab.ctlSearchDuration.VideoDuration = GarvoVia.SearchVideoDuration.Short
        Dim tiles = SearchCats()
        Assert.Equal({"Funny cats|10:01", "Cat piano|1:02:03"}, tiles.Select(Function(t) t.Title & "|" & t.Duration))
        Assert.True(WaitFor(Function() tiles.All(Function(t) t.Image IsNot Nothing)))
        Assert.Contains("/results?search_query=cats&sp=EgIYAQ%253D%253D", Requests)

        tab.txtKeywords.Text = " "
        Raise(tab.btnSearch, "OnClick", EventArgs.Empty)
        Assert.False(tab.isSearching)
        Assert.Equal(tiles, Tiles)
        tab.ctlSearchDuration.VideoDuration = GarvoVia.SearchVideoDuration.Any
    End Sub

    <Fact>
    Public Sub SearchWithoutVideos_ShowsTheReason_AndTheNextSearchLaysOutItsTiles()
        Dim shown As String = Nothing
        Dim closer As New Timer With {.Interval = 100}
        AddHandler closer.Tick, Sub()
                                    For Each f In MessageBoxes()
                                        shown = MessageOf(f)
                                        f.Close()
                                    Next
                                End Sub
        closer.Start()
        tab.txtKeywords.Text = "dogs"
        Raise(tab.btnSearch, "OnClick", EventArgs.Empty)
        Assert.True(WaitFor(Function() Not tab.isSearching))
        closer.Dispose()
        Assert.Equal("No videos found", shown)
        Dim tiles = SearchCats()
        Assert.NotEqual(tiles(0).Location, tiles(1).Location)
    End Sub

    <Fact>
    Public Sub SearchTile_AddToDownload_ListsTheVideoUnderItsTitle()
        Dim tile = SearchCats()(1)
        Raise(tile.btnAddtoDownload, "OnClick", EventArgs.Empty)
        Assert.Equal({"http://www.youtube.com/watch?v=cat00000002 Cat piano"}, ListedUrls)
    End Sub

    <Fact>
    Public Sub Preview_WritesThePlayerPageWithRelatedVideos_AndDownloadsTheVideoShown()
        VideoDownloadCapture.Config.dirTemp = IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName)
        IO.Directory.CreateDirectory(VideoDownloadCapture.Config.dirTemp)
        Raise(SearchCats()(1).picImage, "OnClick", EventArgs.Empty)
        Dim preview = Application.OpenForms.OfType(Of VideoDownloadCapture.frmVideoPreview).Single
        Assert.True(WaitFor(Function() IO.Directory.GetFiles(VideoDownloadCapture.Config.dirTemp, "*.html").Length = 1))
        Dim html As String = IO.File.ReadAllText(IO.Directory.GetFiles(VideoDownloadCapture.Config.dirTemp)(0))
        Assert.Contains("src=""http://www.youtube.com/embed/cat00000002?autoplay=1""", html)
        Assert.Contains("vid=""rel00000001"" title=""Related one""", html)
        Assert.Contains(" views: 99", html)

        preview.ShowCurrentVideoID("rel00000002", "Related two")
        Raise(preview.btnDownloadThisVideo, "OnClick", EventArgs.Empty)
        preview.Close()
        Assert.Equal({"http://www.youtube.com/watch?v=rel00000002 Related two"}, ListedUrls)
    End Sub

    ''' <summary>Runs the action that opens the channel window; once it has listed its videos, checks those at the given rows and adds them.</summary>
    Private Function InChannelWindow(ByVal open As Action, ByVal rows As Integer()) As String()
        Dim listed As String() = Nothing
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick, Sub()
                                   Dim w = Application.OpenForms.OfType(Of VideoDownloadCapture.frmVideoChannel).FirstOrDefault
                                   If w Is Nothing OrElse w.lv.Items.Count = 0 OrElse w.lblStatus.Text.StartsWith("Getting") Then Exit Sub
                                   timer.Stop()
                                   listed = w.lv.Items.Cast(Of ListViewItem).Select(Function(i) i.Text & " " & i.SubItems(1).Text).ToArray
                                   For Each r In rows
                                       w.lv.Items(r).Checked = True
                                   Next
                                   Raise(w.btnDownload, "OnClick", EventArgs.Empty)
                               End Sub
        timer.Start()
        open()
        timer.Dispose()
        Return listed
    End Function

    <Fact>
    Public Sub RecommendedChannel_ListsItsVideos_AndAddsTheCheckedOne()
        Dim cmb = tab.cmbRecommendVideoChannel
        Assert.Equal("Recommended channels", cmb.Items(0))
        Dim listed = InChannelWindow(Sub() cmb.SelectedIndex = cmb.Items.IndexOf("NASA"), {1})
        Assert.Equal({"Moon 00:03:05", "Mars 00:00:45"}, listed)
        Assert.Equal({"https://www.youtube.com/watch?v=chan0000002 Mars"}, ListedUrls)
    End Sub

    <Fact>
    Public Sub PlaylistUrl_OpensTheChannelWindow_AndAddsTheCheckedVideos()
        tab.txtUrl.Text = "www.youtube.com/playlist?list=PLcats"
        Dim listed = InChannelWindow(Sub() Raise(tab.txtUrl, "OnKeyDown", New KeyEventArgs(Keys.Enter)), {0, 1})
        Assert.Equal({"List A 00:01:01", "List B 00:01:02"}, listed)
        Assert.Equal({"https://www.youtube.com/watch?v=list0000001 List A", "https://www.youtube.com/watch?v=list0000002 List B"}, ListedUrls)
    End Sub

    <Fact>
    Public Sub SearchPanel_CollapseAndHeight_AreKeptInConfig()
        Raise(tab.btnCollapseExpandSearch, "OnClick", EventArgs.Empty)
        Assert.False(VideoDownloadCapture.Config.SearchShowPanel)
        Raise(tab.btnCollapseExpandSearch, "OnClick", EventArgs.Empty)
        Assert.True(VideoDownloadCapture.Config.SearchShowPanel)
        tab.sc.SplitterDistance = tab.sc.Height - 180
        Assert.Equal(180, VideoDownloadCapture.Config.SearchPaenlHeight)
    End Sub

    <Fact>
    Public Sub ResultsPage_OnlyVideoItemsCount_APageWithoutDataOrAFailedFetchGivesTheReason()
        Dim si = GarvoVia.VideoSearch.ParseYouTubeResultsPage(Pages("/results?search_query=cats"))
        Assert.Equal({"cat00000001|601|http://www.youtube.com/watch?v=cat00000001", "cat00000002|3723|http://www.youtube.com/watch?v=cat00000002"}, si.Entrys.Select(Function(e) e.VideoID & "|" & e.Seconds & "|" & e.Link))
        Dim related = GarvoVia.VideoSearch.ParseYouTubeDataJson(Pages.Last.Value)
        Assert.Equal({"rel00000001", "rel00000002"}, related.Entrys.Select(Function(e) e.VideoID))
        Dim search As New GarvoVia.VideoSearch
        Assert.Equal("No videos found", search.GetSearchResult(GarvoVia.SearchInfo.SearchFrom.YouTube, "dogs", 1, "").ErrorMessage)
        Assert.StartsWith("Exception", search.GetSearchResult(GarvoVia.SearchInfo.SearchFrom.YouTube, "birds", 1, "").ErrorMessage)
    End Sub
End Class
