''' <summary>
''' Stream downloads through their tools, added to the download tab as the program adds them, from servers on 127.0.0.1:
''' HLS and HDS made by ffmpeg (served here), RTMP from nginx with libnginx-mod-rtmp, RTSP from rtsp-server-perl fed by
''' ffmpeg, a file through wget; then the progress rules the tools' output is read by.
''' </summary>
Public Class StreamTests
    Implements IDisposable

    Private ReadOnly root As String = IO.Path.Combine(IO.Path.GetTempPath(), "st" & Guid.NewGuid.ToString("N"))
    Private ReadOnly www As String = IO.Path.Combine(root, "www")
    Private ReadOnly listener As New Net.HttpListener
    Private ReadOnly host As New Form
    Private ReadOnly servers As New List(Of Process)
    Private ReadOnly port As Integer = 23000 + New Random().Next(1000) * 2
    Private ReadOnly tab As New VideoDownloadCapture.ctl_VideoDownload With {.Dock = DockStyle.Fill}

    Public Sub New()
        IO.Directory.CreateDirectory(www)
        ' The program runs its tools from beside itself: here that is the test runner's folder.
        For Each tool In IO.Directory.GetFiles(AppDomain.CurrentDomain.BaseDirectory, "Zenvitor*.dll")
            Dim target As String = IO.Path.Combine(Application.StartupPath, IO.Path.GetFileName(tool))
            If Not IO.File.Exists(target) Then IO.File.Copy(tool, target)
        Next
        Environment.SetEnvironmentVariable("no_proxy", "127.0.0.1")
        listener.Prefixes.Add(String.Format("http://127.0.0.1:{0}/", port))
        listener.Start()
        Dim t As New Threading.Thread(AddressOf Serve) With {.IsBackground = True}
        t.Start()
        VideoDownloadCapture.Config.DownloadPath = IO.Path.Combine(root, "Download")
        VideoDownloadCapture.Config.DownloadTempPath = IO.Path.Combine(root, "Temp")
        VideoDownloadCapture.Config.fileCacheDownload = IO.Path.Combine(root, "tasks.xml")
        VideoDownloadCapture.Config.RecordAutoStart = False
        VideoDownloadCapture.Config.DownloadMaxCount = 3
        If VideoDownloadCapture.Func.AV Is Nothing Then VideoDownloadCapture.Func.AV = New GarvoVia.GarvoVia
        host.Size = New Size(900, 600)
        host.Controls.Add(tab)
        host.Show()
        tab.Init()
        Run("ffmpeg", "-v error -f lavfi -i testsrc=size=160x120:rate=25 -f lavfi -i sine -t 4 -c:v libx264 -g 25 -c:a aac -shortest -y clip.mp4")
    End Sub

    Private Sub Serve()
        While listener.IsListening
            Try
                Dim ctx = listener.GetContext()
                Dim file As String = IO.Path.Combine(www, ctx.Request.Url.AbsolutePath.TrimStart("/"c))
                If IO.File.Exists(file) Then
                    Dim data As Byte() = IO.File.ReadAllBytes(file)
                    ctx.Response.ContentLength64 = data.Length
                    ctx.Response.OutputStream.Write(data, 0, data.Length)
                Else
                    ctx.Response.StatusCode = 404
                End If
                ctx.Response.Close()
            Catch ex As Exception
            End Try
        End While
    End Sub

    Private Function Run(ByVal program As String, ByVal args As String, Optional ByVal wait As Boolean = True) As Process
        Dim p = Process.Start(New ProcessStartInfo(program, args) With {.WorkingDirectory = www, .UseShellExecute = False})
        If wait Then p.WaitForExit() Else servers.Add(p)
        Return p
    End Function

    Private Function Add(ByVal url As String) As VideoDownloadCapture.ctl_download_item
        tab.Add2Download(GarvoVia.FromType.Download, "", url, False)
        Return tab.lvDownload.Items.Cast(Of VideoDownloadCapture.ctl_download_item).Last
    End Function

    Private Function Completes(ByVal item As VideoDownloadCapture.ctl_download_item, ByVal magic As String) As Boolean
        Assert.True(WaitFor(Function() item.Status = VideoDownloadCapture.DownloadStatus.Complete), item.DownloadLog.ToString)
        Return Text.Encoding.ASCII.GetString(IO.File.ReadAllBytes(item.FullName), 0, 8).Contains(magic)
    End Function

    <Fact>
    Public Sub Hls_playlist_downloads_to_an_mp4_through_ffmpeg()
        Run("ffmpeg", "-v error -i clip.mp4 -c copy -f hls -hls_time 1 -hls_list_size 0 index.m3u8")
        Dim item = Add(String.Format("http://127.0.0.1:{0}/index.m3u8", port))
        Assert.Equal(VideoDownloadCapture.DownloadType.M3U8, item.DownloadFromType)
        Assert.True(Completes(item, "ftyp"))
        Assert.InRange(item.RTMPDuration, 3, 4)
    End Sub

    <Fact>
    Public Sub Hds_manifest_downloads_every_clip()
        Run("ffmpeg", "-v error -i clip.mp4 -c copy -f hds -window_size 0 -min_frag_duration 1000000 hds")
        Dim item = Add(String.Format("http://127.0.0.1:{0}/hds/index.f4m", port))
        Assert.Equal(VideoDownloadCapture.DownloadType.F4M, item.DownloadFromType)
        Assert.True(Completes(item, "FLV"))
        Assert.True(item.HDSClipsCount > 1)
        Assert.Equal(item.HDSClipsCount, item.HDSCurrentDownloadingCount)
    End Sub

    <Fact>
    Public Sub Rtmpdump_command_line_from_nginx_rtmp_pauses_resumes_and_completes()
        Run("ffmpeg", "-v error -i clip.mp4 -c copy clip.flv")
        IO.File.WriteAllText(IO.Path.Combine(root, "nginx.conf"), String.Format("load_module /usr/lib/nginx/modules/ngx_rtmp_module.so; daemon off; master_process off; " &
            "pid {0}/nginx.pid; error_log {0}/error.log; events {{}} rtmp {{ server {{ listen 127.0.0.1:{1}; application vod {{ play {2}; }} }} }}", root, port + 1, www))
        Run("nginx", String.Format("-p {0} -c {0}/nginx.conf", root), False)
        Threading.Thread.Sleep(500)
        ' As rtmpsrv prints it; -b asks the server for a one-second buffer, so the clip comes in real time.
        Dim item = Add(String.Format("rtmpdump -r ""rtmp://127.0.0.1:{0}/vod/clip.flv"" -b 1000 -o ""clip.flv""", port + 1))
        Assert.Equal(String.Format("rtmp://127.0.0.1:{0}/vod/clip.flv", port + 1), item.FromWebsite)
        Assert.Equal("127.0.0.1", item.SubItems(5).Text)
        Assert.True(WaitFor(Function() item.RTMPDownloadPercent > 10), item.DownloadLog.ToString)
        Assert.InRange(item.RTMPDuration, 3, 4)
        item.StopDownload()
        Assert.Equal(VideoDownloadCapture.DownloadStatus.Paused, item.Status)
        item.StartDownload()
        Assert.True(Completes(item, "FLV"))
        Assert.Equal("clip", item.Title)
        Assert.Contains("duration: ", item.RTMPmetadataInfo.ToString)
    End Sub

    <Fact>
    Public Sub Live_rtsp_source_is_recorded_until_it_ends()
        Run("rtsp-server-perl", String.Format("-c {0} -s {1} --client_listen_address 127.0.0.1 --source_listen_address 127.0.0.1 --rtp_start_port {2}", port + 1, port + 2, port + 3), False)
        Threading.Thread.Sleep(1500)
        Run("ffmpeg", String.Format("-v error -re -i clip.mp4 -c copy -f rtsp rtsp://127.0.0.1:{0}/live", port + 2), False)
        Threading.Thread.Sleep(1000)
        Dim item = Add(String.Format("rtsp://127.0.0.1:{0}/live", port + 1))
        Assert.Equal(VideoDownloadCapture.DownloadType.RTSP, item.DownloadFromType)
        Assert.True(Completes(item, "ftyp"))
    End Sub

    <Fact>
    Public Sub Wget_item_continues_its_file()
        Dim data As Byte() = New Byte(199999) {}
        Call New Random(2).NextBytes(data)
        IO.File.WriteAllBytes(IO.Path.Combine(www, "pic.bin"), data)
        VideoDownloadCapture.Config.DownloadMaxCount = 0
        Dim item = Add(String.Format("http://127.0.0.1:{0}/pic.bin", port))
        item.DownloadFromType = VideoDownloadCapture.DownloadType.WGET
        item.WgetExtName = "bin"
        item.StartDownload()
        Assert.True(WaitFor(Function() item.Status = VideoDownloadCapture.DownloadStatus.Complete), item.DownloadLog.ToString)
        Assert.Equal(data, IO.File.ReadAllBytes(item.FullName))
        Assert.Equal(100, item.RTMPDownloadPercent)
    End Sub

    <Fact>
    Public Sub Progress_lines_of_each_tool_are_read_into_the_item()
        Dim item As New VideoDownloadCapture.ctl_download_item("rtmp://h/app/s", "s", False)
        Dim d As New VideoDownloadCapture.Downloader(VideoDownloadCapture.DownloadType.RTMP, item, item.URL, "s", False)
        d.ReadProgress("INFO:   duration              20.08")
        d.ReadProgress("104.5 kB / 5.02 sec (25.0%)")
        Assert.Equal({20, 25, 5}, {item.RTMPDuration, item.RTMPDownloadPercent, CInt(item.RTMPDownloadDuration)})
        Assert.Equal(104.5 * 1024, item.RTMPDownloadSize)
        Assert.Equal(VideoDownloadCapture.DownloadStatus.Downloading, item.Status)
        d.ReadProgress("  Duration: 00:01:40.00, start: 0.000000, bitrate: 135 kb/s")
        d.ReadProgress("frame=  250 fps= 25 q=-1.0 size=     512kB time=00:00:10.00 bitrate= 419.4kbits/s speed=1x")
        Assert.Equal({100, 10, 512 * 1024}, {item.RTMPDuration, item.RTMPDownloadPercent, CInt(item.RTMPDownloadSize)})
        d.ReadProgress("   150K .......... .......... ....                           87%  120M 0s")
        Assert.Equal({87, 174 * 1024}, {item.RTMPDownloadPercent, CInt(item.RTMPDownloadSize)})
        d.ReadProgress("[download]  80.3% of ~ 333.69KiB at  427.34KiB/s ETA 00:00 (frag 8/10)")
        Assert.Equal({8, 10}, {item.HDSCurrentDownloadingCount, item.HDSClipsCount})
        d.ReadProgress("Connecting ...")
        Assert.Contains("Connecting ...", item.DownloadLog.ToString)
        Assert.Equal(174 * 1024, item.RTMPDownloadSize)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each item As VideoDownloadCapture.ctl_download_item In tab.lvDownload.Items
            If item.Status <> VideoDownloadCapture.DownloadStatus.Complete Then item.StopDownload(True)
        Next
        For Each p In servers
            If Not p.HasExited Then p.Kill()
            p.WaitForExit()
        Next
        host.Close()
        listener.Close()
        Try
            IO.Directory.Delete(root, True)
        Catch ex As Exception
        End Try
    End Sub
End Class
