''' <summary>
''' The download tab's jobs, run through VideoDownloadCapture.ctl_VideoDownload as frmMain hosts it, against a media file
''' served on 127.0.0.1 (with Range support). Every other HTTP request goes to the same server
''' through the default proxy and gets a 404.
''' </summary>
Public Class DownloadTests
    Implements IDisposable

    Private ReadOnly media As Byte() = New Byte(599999) {}
    Private ReadOnly listener As New Net.HttpListener
    Private ReadOnly ranges As New List(Of String)
    Private ReadOnly root As String = IO.Path.Combine(IO.Path.GetTempPath(), "dl" & Guid.NewGuid.ToString("N"))
    Private ReadOnly host As New Form
    Private baseUrl As String
    Private slow As Boolean = True
    Private tab As VideoDownloadCapture.ctl_VideoDownload

    Public Sub New()
        Call New Random(1).NextBytes(media)
        Dim port As Integer = 18000 + New Random().Next(2000)
        baseUrl = String.Format("http://127.0.0.1:{0}/", port)
        listener.Prefixes.Add(baseUrl)
        listener.Start()
        Dim t As New Threading.Thread(AddressOf Serve) With {.IsBackground = True}
        t.Start()
        Net.WebRequest.DefaultWebProxy = New Net.WebProxy(baseUrl, True)
        VideoDownloadCapture.Config.DownloadPath = IO.Path.Combine(root, "Download")
        VideoDownloadCapture.Config.DownloadTempPath = IO.Path.Combine(root, "Temp")
        VideoDownloadCapture.Config.fileCacheDownload = IO.Path.Combine(root, "tasks.xml")
        VideoDownloadCapture.Config.RecordAutoStart = False
        VideoDownloadCapture.Config.DownloadMaxCount = 3
        VideoDownloadCapture.Config.DownloadAuto = True
        VideoDownloadCapture.Config.DownloadDeleteConfirm = False
        If VideoDownloadCapture.Func.AV Is Nothing Then VideoDownloadCapture.Func.AV = New GarvoVia.GarvoVia
        tab = NewTab()
    End Sub

    Private Function NewTab() As VideoDownloadCapture.ctl_VideoDownload
        host.Controls.Clear()
        Dim t As New VideoDownloadCapture.ctl_VideoDownload With {.Dock = DockStyle.Fill}
        host.Size = New Size(900, 600)
        host.Controls.Add(t)
        host.Show()
        t.Init()
        Return t
    End Function

    Private Sub Serve()
        While listener.IsListening
            Dim ctx As Net.HttpListenerContext
            Try
                ctx = listener.GetContext()
            Catch ex As Exception
                Exit Sub
            End Try
            Threading.ThreadPool.QueueUserWorkItem(Sub() Answer(ctx))
        End While
    End Sub

    Private Sub Answer(ByVal ctx As Net.HttpListenerContext)
        Try
            Dim res = ctx.Response
            If Not ctx.Request.Url.AbsolutePath.EndsWith(".mp4") Then
                res.StatusCode = 404
                res.Close()
                Exit Sub
            End If
            Dim start As Integer = 0
            Dim range As String = ctx.Request.Headers("Range")
            SyncLock ranges
                ranges.Add(range)
            End SyncLock
            If range IsNot Nothing Then
                start = CInt(range.Substring(6).TrimEnd("-"c))
                res.StatusCode = 206
                res.AddHeader("Content-Range", String.Format("bytes {0}-{1}/{2}", start, media.Length - 1, media.Length))
            End If
            res.ContentType = "video/mp4"
            res.AddHeader("Accept-Ranges", "bytes")
            res.ContentLength64 = media.Length - start
            For i As Integer = start To media.Length - 1 Step 20000
                res.OutputStream.Write(media, i, Math.Min(20000, media.Length - i))
                If slow Then Threading.Thread.Sleep(50)
            Next
            res.Close()
        Catch ex As Exception
        End Try
    End Sub

    Private Function Items() As List(Of VideoDownloadCapture.ctl_download_item)
        Return tab.lvDownload.Items.Cast(Of VideoDownloadCapture.ctl_download_item).ToList
    End Function

    Private Function Add(ByVal name As String) As VideoDownloadCapture.ctl_download_item
        tab.Add2Download(GarvoVia.FromType.Record, "", baseUrl & name, True)
        Return Items.Last
    End Function

    <Fact>
    Public Sub Url_downloads_to_complete_file_and_task_list_returns_after_restart()
        slow = False
        Dim item = Add("clip.mp4")
        Assert.True(WaitFor(Function() item.Status = VideoDownloadCapture.DownloadStatus.Complete), item.DownloadLog.ToString)
        Assert.Equal(media, IO.File.ReadAllBytes(item.FullName))
        Assert.False(IO.File.Exists(item.TempName))
        item.SubItems(1).Text = "renamed"
        item.ChangeFileName()
        Assert.Equal(IO.Path.Combine(VideoDownloadCapture.Config.DownloadPath, "renamed.mp4"), item.FullName)

        tab.SaveDownloadTask(False)
        tab = NewTab()
        Dim back = Items.Single
        Assert.Equal(item.URL, back.URL)
        Assert.Equal(item.FullName, back.FullName)
        Assert.Equal(VideoDownloadCapture.DownloadStatus.Complete, back.Status)
    End Sub

    <Fact>
    Public Sub Pause_and_resume_continue_the_same_temp_file()
        Dim item = Add("slow.mp4")
        Assert.True(WaitFor(Function() item.DownloadBytes > 100000))
        item.StopDownload()
        Assert.Equal(VideoDownloadCapture.DownloadStatus.Paused, item.Status)
        Dim kept As Long = New IO.FileInfo(item.TempName).Length
        Assert.True(kept > 0 AndAlso kept < media.Length)

        slow = False
        item.StartDownload()
        Assert.True(WaitFor(Function() item.Status = VideoDownloadCapture.DownloadStatus.Complete), item.DownloadLog.ToString)
        Assert.Contains("bytes=" & kept & "-", ranges)
        Assert.Equal(media, IO.File.ReadAllBytes(item.FullName))
    End Sub

    <Fact>
    Public Sub Renaming_a_running_download_moves_its_temp_file_and_it_completes_under_the_new_name()
        Dim item = Add("running.mp4")
        Assert.True(WaitFor(Function() item.DownloadBytes > 100000))
        item.SubItems(1).Text = "renamed while running"
        item.ChangeFileName()
        slow = False
        Assert.True(WaitFor(Function() item.Status = VideoDownloadCapture.DownloadStatus.Complete), item.DownloadLog.ToString)
        Dim renamed As String = IO.Path.Combine(VideoDownloadCapture.Config.DownloadPath, "renamed while running.mp4")
        Assert.Equal(renamed, item.FullName)
        Assert.Equal(media, IO.File.ReadAllBytes(renamed))
    End Sub

    <Fact>
    Public Sub Duplicate_url_is_refused_and_over_the_limit_items_wait_then_start()
        VideoDownloadCapture.Config.DownloadMaxCount = 1
        Dim first = Add("a.mp4")
        Dim second = Add("b.mp4")
        Assert.Equal(VideoDownloadCapture.DownloadStatus.Waitting, second.Status)
        ' The refusal shows a message box; close it as soon as it is up.
        Dim closer As New System.Windows.Forms.Timer With {.Interval = 200}
        AddHandler closer.Tick, Sub()
                                    For Each f As Form In Application.OpenForms.Cast(Of Form).ToList
                                        If f IsNot host Then f.Close()
                                    Next
                                End Sub
        closer.Start()
        tab.Add2Download(GarvoVia.FromType.Download, "", baseUrl & "a.mp4", True)
        closer.Stop()
        Assert.Equal(2, Items.Count)
        slow = False
        Assert.True(WaitFor(Function() second.Status = VideoDownloadCapture.DownloadStatus.Complete))
        Assert.Equal(VideoDownloadCapture.DownloadStatus.Complete, first.Status)
    End Sub

    <Fact>
    Public Sub Removing_an_item_stops_it_and_frees_its_url()
        Dim item = Add("c.mp4")
        Assert.True(WaitFor(Function() item.Status = VideoDownloadCapture.DownloadStatus.Downloading))
        item.Selected = True
        tab.menuRemove.PerformClick()
        Assert.Empty(Items)
        Assert.Equal(VideoDownloadCapture.DownloadStatus.Paused, item.Status)
        Add("c.mp4")
        Assert.Single(Items)
    End Sub

    <Fact>
    Public Sub Auto_start_off_leaves_a_new_task_waiting_for_Start_and_Pause_and_Remove_ask_first()
        VideoDownloadCapture.Config.DownloadAuto = False
        VideoDownloadCapture.Config.DownloadStopConfirm = True
        VideoDownloadCapture.Config.DownloadDeleteConfirm = True
        Dim item = Add("d.mp4")
        Assert.Equal(VideoDownloadCapture.DownloadStatus.Paused, item.Status)
        item.StartDownload()
        Assert.True(WaitFor(Function() item.Status = VideoDownloadCapture.DownloadStatus.Downloading))
        item.Selected = True
        ' Each question is read and answered No, then Yes; the second Remove is the Delete key.
        Dim asked As New List(Of String), answers As New Queue(Of String)({"No", "Yes", "No", "Yes"})
        Dim boxes As New System.Windows.Forms.Timer With {.Interval = 100}
        AddHandler boxes.Tick, Sub()
                                   For Each f In MessageBoxes()
                                       asked.Add(MessageOf(f))
                                       AnswerBox(f, answers.Dequeue)
                                   Next
                               End Sub
        boxes.Start()
        tab.menuPause.PerformClick()
        Assert.Equal(VideoDownloadCapture.DownloadStatus.Downloading, item.Status)
        tab.menuPause.PerformClick()
        Assert.True(WaitFor(Function() item.Status = VideoDownloadCapture.DownloadStatus.Paused))
        tab.menuRemove.PerformClick()
        Assert.Single(Items)
        GetType(Control).GetMethod("OnKeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(tab.lvDownload, {New KeyEventArgs(Keys.Delete)})
        boxes.Stop()
        Assert.Empty(Items)
        Dim pause = VideoDownloadCapture.Language.Lang.downloadPauseConfirm, remove = VideoDownloadCapture.Language.Lang.downloadRemoveConfirm
        Assert.Equal({pause, pause, remove, remove}, asked)
    End Sub

    <Fact>
    Public Sub F2_shows_the_rename_box_over_the_rows_and_Delete_from_disk_asks_without_a_name()
        slow = False
        Dim item = Add("d.mp4")
        Assert.True(WaitFor(Function() item.Status = VideoDownloadCapture.DownloadStatus.Complete))
        item.Selected = True
        Dim raise = Sub(method As String, e As EventArgs) GetType(Control).GetMethod(method, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(tab.lvDownload, {e})
        Dim cell = item.SubItems(1).Bounds
        raise("OnMouseClick", New MouseEventArgs(MouseButtons.Left, 1, cell.X + 5, cell.Y + 5, 0))
        raise("OnKeyDown", New KeyEventArgs(Keys.F2))
        Dim box = tab.lvDownload.Controls.OfType(Of TextBox).Single
        WaitFor(Function() False, 1)
        Using shot As New Bitmap(box.Width, box.Height), g = Graphics.FromImage(shot)
            g.CopyFromScreen(box.PointToScreen(Point.Empty), Point.Empty, shot.Size)
            Assert.Equal(box.BackColor.ToArgb, shot.GetPixel(box.Width - 6, box.Height \ 2).ToArgb)
        End Using

        Dim asked As String = Nothing
        Dim closer As New System.Windows.Forms.Timer With {.Interval = 100}
        AddHandler closer.Tick, Sub()
                                    For Each f In MessageBoxes()
                                        asked = MessageOf(f)
                                        f.Close()
                                    Next
                                End Sub
        closer.Start()
        tab.menuDelete.PerformClick()
        closer.Dispose()
        Assert.Equal("Are you sure you want to delete from the disk?", asked)
    End Sub

    <Fact>
    Public Sub Quality_dialog_keeps_one_tile_selected_and_writes_it_to_Config()
        Dim frm As New VideoDownloadCapture.frmDownloadFormat(VideoDownloadCapture.VideoFormatWebsites.Dailymotion)
        frm.Show()
        Dim tiles = frm.Controls.OfType(Of FlowLayoutPanel).Single.Controls.Cast(Of VideoDownloadCapture.ctl_video_quality_item_dailymotion).ToList
        tiles.Last.Selected = True
        Assert.Single(tiles.Where(Function(t) t.Selected))
        frm.chkDontShow.Checked = True
        frm.btnOK.PerformClick()
        Assert.Equal(GarvoVia.DailymotionVideoFormat.LD, VideoDownloadCapture.Config.DailymotionVideoFormat)
        Assert.False(VideoDownloadCapture.Config.VideoFormatConfirm)
        VideoDownloadCapture.Config.VideoFormatConfirm = True
        frm.Close()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each item In Items()
            If item.Status <> VideoDownloadCapture.DownloadStatus.Complete Then item.StopDownload(True)
        Next
        host.Close()
        listener.Close()
        Try
            IO.Directory.Delete(root, True)
        Catch ex As Exception
        End Try
    End Sub
End Class
