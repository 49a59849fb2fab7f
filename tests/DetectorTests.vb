''' <summary>
''' The video detector (the proxy that ctl_VideoDownload's recorder link opens) and the advanced recorder (frmWebbrowser
''' with rtmpsrv), on loopback only: media comes from a server on 127.0.0.1 and streams are asked of rtmpsrv by rtmpdump.
''' </summary>
Public Class DetectorTests
    Implements IDisposable

    Private Const Flags As Reflection.BindingFlags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
    Private ReadOnly media As Byte() = New Byte(599999) {}
    Private ReadOnly listener As New Net.HttpListener
    Private ReadOnly root As String = IO.Path.Combine(IO.Path.GetTempPath(), "det" & Guid.NewGuid.ToString("N"))
    Private ReadOnly baseUrl As String

    Public Sub New()
        Call New Random(2).NextBytes(media)
        IO.Directory.CreateDirectory(root)
        baseUrl = String.Format("http://127.0.0.1:{0}/", 20000 + New Random().Next(2000))
        listener.Prefixes.Add(baseUrl)
        listener.Start()
        Dim t As New Threading.Thread(AddressOf Serve) With {.IsBackground = True}
        t.Start()
        Net.WebRequest.DefaultWebProxy = New Net.WebProxy()
        ' The detector's proxy would hand requests on to a proxy named here (another test's).
        Environment.SetEnvironmentVariable("http_proxy", Nothing)
        VideoDownloadCapture.Config.DownloadPath = IO.Path.Combine(root, "Download")
        VideoDownloadCapture.Config.DownloadTempPath = IO.Path.Combine(root, "Temp")
        VideoDownloadCapture.Config.fileCacheDownload = IO.Path.Combine(root, "tasks.xml")
        VideoDownloadCapture.Config.RecordAutoStart = False
        VideoDownloadCapture.Config.RecordShowNotice = True
        If VideoDownloadCapture.Func.AV Is Nothing Then VideoDownloadCapture.Func.AV = New GarvoVia.GarvoVia
    End Sub

    ' /clip.mp4 and /small.mp4 are video (600 000 and 1 000 bytes), anything else is a 600 000-byte page.
    Private Sub Serve()
        While listener.IsListening
            Try
                Dim ctx = listener.GetContext()
                Dim path = ctx.Request.Url.AbsolutePath
                Dim body = If(path = "/small.mp4", New Byte(999) {}, media)
                ctx.Response.ContentType = If(path.EndsWith(".mp4"), "video/mp4", "text/html")
                ctx.Response.ContentLength64 = body.Length
                ctx.Response.OutputStream.Write(body, 0, body.Length)
                ctx.Response.Close()
            Catch ex As Exception
            End Try
        End While
    End Sub

    Private Shared Function Items(ByVal tab As VideoDownloadCapture.ctl_VideoDownload) As List(Of VideoDownloadCapture.ctl_download_item)
        Return tab.lvDownload.Items.Cast(Of VideoDownloadCapture.ctl_download_item).ToList
    End Function

    Private Shared Function OpenForms(Of T As Form)() As List(Of T)
        Return Application.OpenForms.OfType(Of T).ToList
    End Function

    <Fact>
    Public Sub Detector_adds_media_passing_its_proxy_once_with_headers_and_downloads_it_and_stops()
        Dim firefox = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), ".mozilla", "firefox")
        Dim ownFirefox = Not IO.Directory.Exists(firefox)
        If ownFirefox Then
            IO.Directory.CreateDirectory(IO.Path.Combine(firefox, "t.default"))
            IO.File.WriteAllText(IO.Path.Combine(firefox, "t.default", "prefs.js"), "user_pref(""network.proxy.type"", 0);")
        End If
        Dim host As New Form With {.Size = New Size(900, 600)}
        Dim tab As New VideoDownloadCapture.ctl_VideoDownload With {.Dock = DockStyle.Fill}
        host.Controls.Add(tab)
        host.Show()
        tab.Init()
        Dim onOff = GetType(VideoDownloadCapture.ctl_VideoDownload).GetMethod("llRecordOnOff_LinkClicked", Flags)
        Try
            onOff.Invoke(tab, {Nothing, EventArgs.Empty})
            Assert.True(tab.isCapturing)
            Assert.Equal(VideoDownloadCapture.Language.Lang.downloadDisableRecorder, tab.llRecordOnOff.Text)
            If ownFirefox Then Assert.NotEmpty(OpenForms(Of VideoDownloadCapture.frmFirefoxConfigurationInstructions))
            Dim port = Text.RegularExpressions.Regex.Matches(IO.File.ReadAllText(VideoDownloadCapture.Config.filelog), "Proxy listend on port (\d+)").Cast(Of Text.RegularExpressions.Match).Last.Groups(1).Value

            ' A player asks for the clip twice; a small clip and a large page pass too.
            Dim browse = Threading.Tasks.Task.Run(Sub()
                                                      For Each name In {"clip.mp4", "clip.mp4", "small.mp4", "page.html"}
                                                          ' Mono's WebProxy never proxies loopback hosts, so the request is written by hand.
                                                          Using c As New Net.Sockets.TcpClient("127.0.0.1", CInt(port)), s = c.GetStream(), answer As New IO.MemoryStream
                                                              Dim head = Text.Encoding.ASCII.GetBytes(String.Format("GET {0}{1} HTTP/1.1{2}Host: 127.0.0.1{2}Referer: {0}watch.html{2}{2}", baseUrl, name, vbCrLf))
                                                              s.Write(head, 0, head.Length)
                                                              s.CopyTo(answer)
                                                          End Using
                                                      Next
                                                  End Sub)
            Assert.True(WaitFor(Function() browse.IsCompleted))
            Assert.Null(browse.Exception)
            Dim item = Items(tab).Single
            Assert.Equal(baseUrl & "clip.mp4", item.URL)
            Assert.True(item.isRecordedVideo)
            Assert.Equal(baseUrl & "watch.html", item.Referer)
            Assert.Single(OpenForms(Of VideoDownloadCapture.frmFoundMedia))
            Assert.True(WaitFor(Function() item.Status = VideoDownloadCapture.DownloadStatus.Complete), item.DownloadLog.ToString)
            Assert.Equal(media, IO.File.ReadAllBytes(item.FullName))

            onOff.Invoke(tab, {Nothing, EventArgs.Empty})
            Assert.False(tab.isCapturing)
            Assert.Throws(Of Net.Sockets.SocketException)(Sub() Call (New Net.Sockets.TcpClient).Connect("127.0.0.1", CInt(port)))
        Finally
            tab.StopRecord()
            host.Close()
            If ownFirefox Then IO.Directory.Delete(firefox, True)
        End Try
    End Sub

    <Fact>
    Public Sub Record_filter_knows_m2v_and_excludes_a_listed_type_named_by_the_content_type_or_the_address()
        Dim check = Function(url As String, type As String, exclude As String) GarvoVia.GarvoVia.CheckCanRecordContentType(url, type, "2048", 1, exclude <> "", exclude)
        Assert.True(check("http://media.test/a.m2v", "application/octet-stream", ""))
        Assert.False(check("http://media.test/a.swf", "application/x-shockwave-flash", "swf"))
        Assert.False(check("http://media.test/a.flv", "application/octet-stream", "flv"))
    End Sub

    <Fact>
    Public Sub Advanced_recorder_shows_help_turns_rtmpsrv_lines_into_items_drops_short_streams_and_ends_rtmpsrv()
        Dim main = VideoDownloadCapture.My.MyProject.Forms.frmMain
        main.Show()
        VideoDownloadCapture.Config.ConfirmBeforeExiting = False  ' after Load, which reads config.ini
        Dim tab = main.tabDownload
        Dim stray = IO.Path.Combine(Environment.CurrentDirectory, "mp4_clip.flv")  ' what rtmpsrv's own rtmpdump writes
        IO.File.Delete(stray)
        Try
            GetType(VideoDownloadCapture.ctl_VideoDownload).GetMethod("llAdvancedRecorder_LinkClicked", Flags).Invoke(tab, {Nothing, Nothing})
            Dim help = IO.File.ReadAllText(IO.Path.Combine(VideoDownloadCapture.Config.dirWebResource, "help.html"))
            Assert.Contains(VideoDownloadCapture.Language.Lang.downloadAdvancedRecorderStep1, help)
            Assert.True(WaitFor(Function() Process.GetProcessesByName(VideoDownloadCapture.Func.RTMPSrv).Length = 1), "rtmpsrv runs")

            Using player = Process.Start(New ProcessStartInfo("rtmpdump", "-r rtmp://127.0.0.1:1935/vod/mp4:clip -p http://127.0.0.1/watch/show.html -o " & IO.Path.Combine(root, "x.flv")) With {.UseShellExecute = False})
                Assert.True(WaitFor(Function() Items(tab).Any(Function(i) i.URL.StartsWith("rtmpdump -r ""rtmp://127.0.0.1:1935/vod""") AndAlso i.URL.Contains("mp4:clip"))), String.Join(vbLf, Items(tab).Select(Function(i) i.URL)))
                If Not player.HasExited Then player.Kill()
                player.WaitForExit()
            End Using
            Dim item = Items(tab).Last
            Assert.StartsWith("show.html-rtmp_video_", item.Title)
            Assert.NotEmpty(OpenForms(Of VideoDownloadCapture.frmFoundMedia))

            ' A stream is dropped once it starts when it is known to be shorter than Config.RecordRTMPDuration.
            item.RTMPDuration = 10
            VideoDownloadCapture.Config.RecordRTMPDuration = 5
            item.Status = VideoDownloadCapture.DownloadStatus.Downloading
            Assert.Contains(item, Items(tab))
            VideoDownloadCapture.Config.RecordRTMPDuration = 30
            item.Status = VideoDownloadCapture.DownloadStatus.Downloading
            Assert.DoesNotContain(item, Items(tab))

            main.frmBrowser.Close()
            Assert.Null(main.frmBrowser)
            Assert.True(WaitFor(Function() Process.GetProcessesByName(VideoDownloadCapture.Func.RTMPSrv).Length = 0))
            Assert.False(IO.File.Exists(stray))
        Finally
            VideoDownloadCapture.Config.RecordRTMPDuration = 0
            If main.frmBrowser IsNot Nothing Then main.frmBrowser.Close()
            main.Close()
        End Try
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each f In OpenForms(Of Form)().Where(Function(x) TypeOf x Is VideoDownloadCapture.frmFoundMedia OrElse TypeOf x Is VideoDownloadCapture.frmFirefoxConfigurationInstructions)
            f.Close()
        Next
        listener.Close()
        Try
            IO.Directory.Delete(root, True)
        Catch ex As Exception
        End Try
    End Sub
End Class
