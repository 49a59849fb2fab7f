''' <summary>Video Download Capture's start, its settings, the latest-news strip and the text/tool rules callers rely on.</summary>
Public Class AppStartTests

    Private Const Flags As Reflection.BindingFlags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance

    <Fact>
    Public Sub Start_MainFormLoadsSettingsLicenceAndSharedObjects_ExitSavesSettings()
        Dim app As New VideoDownloadCapture.My.MyApplication()
        GetType(VideoDownloadCapture.My.MyApplication).GetMethod("OnCreateMainForm", Flags).Invoke(app, Nothing)
        Dim main = DirectCast(GetType(ApplicationServices.WindowsFormsApplicationBase).GetProperty("MainForm", Flags).GetValue(app), VideoDownloadCapture.frmMain)
        main.Show()
        Assert.NotNull(VideoDownloadCapture.Func.AV)
        Assert.Same(main.AudioSoundRecorder1, VideoDownloadCapture.Func.ASR)
        Assert.NotNull(VideoDownloadCapture.Func.ACA)
        Assert.False(VideoDownloadCapture.Reg.Registered)
        Assert.Equal(3, VideoDownloadCapture.Reg.DaysLeft)
        Assert.Contains("Unregistered", main.Commform1.Title)
        Assert.True(main.tabBtnDownload.Checked)
        Assert.True(IO.Directory.Exists(VideoDownloadCapture.Config.DownloadPath))

        VideoDownloadCapture.Config.DownloadMaxCount = 5
        ' Exit asks first (Config.ConfirmBeforeExiting): No keeps the window open, Yes closes it.
        Dim answers As New Queue(Of String)({"No", "Yes"})
        Dim boxes As New Timer With {.Interval = 100}
        AddHandler boxes.Tick, Sub()
                                   For Each f In MessageBoxes()
                                       AnswerBox(f, answers.Dequeue)
                                   Next
                               End Sub
        boxes.Start()
        VideoDownloadCapture.Config.ConfirmBeforeExiting = True
        main.ExitApplication(False)
        Assert.False(main.IsDisposed)
        main.ExitApplication(False)
        boxes.Stop()
        Assert.True(main.IsDisposed)
        Assert.Contains("DownloadMaxCount=5", IO.File.ReadAllText(VideoDownloadCapture.Config.fileConfig))
    End Sub

    <Fact>
    Public Sub Config_SaveThenLoad_RestoresEveryKindOfSetting()
        VideoDownloadCapture.Config.UserAppDataPath = IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName())
        Dim folder = IO.Path.Combine(VideoDownloadCapture.Config.UserAppDataPath, "a folder")
        VideoDownloadCapture.Config.DownloadPath = folder
        VideoDownloadCapture.Config.VideoFormatConfirm = False
        VideoDownloadCapture.Config.YouTubeVideoFormat = GarvoVia.YouTubeVideoFormat.video3GP
        VideoDownloadCapture.Config.ColorDontShowThisAgain = Color.Red
        VideoDownloadCapture.Config.Recording_Mouse_Left_Color = &HFF00FF00UI
        VideoDownloadCapture.Config.Recording_Mouse_Animate_Duration = 1.5D
        VideoDownloadCapture.Config.Save()

        VideoDownloadCapture.Config.DownloadPath = "x"
        VideoDownloadCapture.Config.VideoFormatConfirm = True
        VideoDownloadCapture.Config.YouTubeVideoFormat = GarvoVia.YouTubeVideoFormat.videoHD
        VideoDownloadCapture.Config.ColorDontShowThisAgain = Color.Blue
        VideoDownloadCapture.Config.Recording_Mouse_Left_Color = 0UI
        VideoDownloadCapture.Config.Recording_Mouse_Animate_Duration = 0D
        VideoDownloadCapture.Config.Load()

        Assert.Equal(folder, VideoDownloadCapture.Config.DownloadPath)
        Assert.False(VideoDownloadCapture.Config.VideoFormatConfirm)
        Assert.Equal(GarvoVia.YouTubeVideoFormat.video3GP, VideoDownloadCapture.Config.YouTubeVideoFormat)
        Assert.Equal(Color.Red, VideoDownloadCapture.Config.ColorDontShowThisAgain)
        Assert.Equal(&HFF00FF00UI, VideoDownloadCapture.Config.Recording_Mouse_Left_Color)
        Assert.Equal(1.5D, VideoDownloadCapture.Config.Recording_Mouse_Animate_Duration)
    End Sub

    <Fact>
    Public Sub LatestNews_ShowsTheFirstItemOfAFeedServedLocally()
        Dim listener As New Net.HttpListener()
        Dim url = String.Format("http://127.0.0.1:{0}/news.xml", 18000 + New Random().Next(1000))
        listener.Prefixes.Add(url.Replace("news.xml", ""))
        listener.Start()
        listener.BeginGetContext(Sub(ar)
                                     Dim ctx = listener.EndGetContext(ar)
                                     Dim body = Text.Encoding.UTF8.GetBytes("<Zenvitor><item title=""First news"" link=""http://127.0.0.1/1""/><item title=""Second"" link=""http://127.0.0.1/2""/></Zenvitor>")
                                     ctx.Response.OutputStream.Write(body, 0, body.Length)
                                     ctx.Response.Close()
                                 End Sub, Nothing)
        Environment.SetEnvironmentVariable("COMMPRODUCT_NEWS_URL", url)
        Try
            Dim strip As New VideoDownloadCapture.ctl_get_latest_news()
            Dim host As New Form With {.Width = 600}
            host.Controls.Add(strip)
            host.Show()
            strip.Init()
            Dim until = Now.AddSeconds(10)
            While Not strip.Enabled AndAlso Now < until
                Application.DoEvents()
            End While
            Assert.Equal("First news", strip.llLink.Text)
            Assert.Equal("http://127.0.0.1/1", strip.llLink.Tag)
            ' The text is drawn on screen: its middle line crosses the letters.
            strip.Refresh()
            Using shot As New Bitmap(strip.llLink.Width, strip.llLink.Height), g = Graphics.FromImage(shot)
                g.CopyFromScreen(strip.llLink.PointToScreen(Point.Empty), Point.Empty, shot.Size)
                Assert.True(Enumerable.Range(0, shot.Width).Any(Function(x) shot.GetPixel(x, shot.Height \ 2).ToArgb <> strip.llLink.BackColor.ToArgb))
            End Using
            host.Close()
        Finally
            Environment.SetEnvironmentVariable("COMMPRODUCT_NEWS_URL", Nothing)
            listener.Close()
        End Try
    End Sub

    <Fact>
    Public Sub StoreLinks_CarryTheAppTypeAndVersion_OrOnlyTheAffiliateArguments()
        VideoDownloadCapture.App.AppType = "t=1"
        Try
            Assert.EndsWith("?t=1&v=517", VideoDownloadCapture.App.WebBuy)
            VideoDownloadCapture.App.Affiliate.id = "42"
            Assert.EndsWith("?t=1&v=517", VideoDownloadCapture.App.WebBuy)
            VideoDownloadCapture.App.Affiliate.name = "partner"
            Assert.Contains("aff=42", VideoDownloadCapture.App.WebBuy)
            Assert.DoesNotContain("t=1", VideoDownloadCapture.App.WebBuy)
        Finally
            VideoDownloadCapture.App.AppType = ""
            VideoDownloadCapture.App.Affiliate.id = ""
            VideoDownloadCapture.App.Affiliate.name = ""
        End Try
    End Sub

    <Fact>
    Public Sub Tools_EncDropsLeadingZerosOfBytes_CheckFolderPathEndsWithOneSeparator()
        ' MD5("abc") = 90 01 50 98 3c…: each byte is written without its leading zero.
        Assert.Equal("90150983cd24fb0d6963f7d28e17f72", VideoDownloadCapture.Tools.Enc("abc"))
        Dim folder = IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName())
        Assert.Equal(folder & IO.Path.DirectorySeparatorChar, VideoDownloadCapture.Tools.CheckFolderPath(folder))
        Assert.Equal(folder & "\", VideoDownloadCapture.Tools.CheckFolderPath(folder & "\"))
        Assert.True(IO.Directory.Exists(folder))
    End Sub

End Class
