''' <summary>
''' The convert tab's jobs, through frmMain as the program starts it, on clips made with ffmpeg; the trial
''' version (the licence stand-in refuses every key) converts 30% of each output.
''' </summary>
Public Class ConvertTests
    Implements IDisposable

    Private Const Flags As Reflection.BindingFlags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
    Private ReadOnly dir As String = IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName())
    Private ReadOnly messages As New List(Of String)
    Private ReadOnly boxes As New HashSet(Of Form)
    Private WithEvents dialogs As New Timer With {.Interval = 100}
    Private onPresetEdit As Action(Of VideoDownloadCapture.frmPresetEdit)

    Public Sub New()
        IO.Directory.CreateDirectory(IO.Path.Combine(dir, "out"))
        VideoDownloadCapture.Config.UserAppDataPath = dir
        VideoDownloadCapture.Config.ConfirmBeforeExiting = False
        VideoDownloadCapture.Func.ProfileConvert = VideoDownloadCapture.Converter.Profile.Load()
        dialogs.Start()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        dialogs.Dispose()
    End Sub

    ''' <summary>Answers the preset editor with onPresetEdit; records each message box once and closes it (a box under
    ''' another one, such as the stop question when the end is told, is closed only once the one above it is).</summary>
    Private Sub dialogs_Tick(sender As Object, e As EventArgs) Handles dialogs.Tick
        For Each f In Application.OpenForms.Cast(Of Form)().ToList()
            If f.GetType().Name = "MessageBoxForm" Then
                If boxes.Add(f) Then messages.Add(MessageOf(f))
                f.Close()
            ElseIf TypeOf f Is VideoDownloadCapture.frmPresetEdit AndAlso f.Modal AndAlso onPresetEdit IsNot Nothing Then
                Dim act = onPresetEdit
                onPresetEdit = Nothing
                act(CType(f, VideoDownloadCapture.frmPresetEdit))
            End If
        Next
    End Sub

    Private Shared Sub ClickOK(ByVal f As VideoDownloadCapture.frmPresetEdit)
        f.GetType().GetMethod("btnOK_Click", Flags).Invoke(f, {Nothing, EventArgs.Empty})
    End Sub

    Private Function Clip(ByVal name As String, ByVal size As String, Optional ByVal rate As Integer = 25) As String
        Dim f = IO.Path.Combine(dir, name)
        Dim args = String.Format("-v error -y -f lavfi -i testsrc=size={0}:rate={2}:d=6 -f lavfi -i sine=d=6 -c:v libx264 -pix_fmt yuv420p -c:a aac -shortest ""{1}""", size, f, rate)
        Using p = Process.Start(New ProcessStartInfo("ffmpeg", args) With {.UseShellExecute = False})
            p.WaitForExit()
        End Using
        Return f
    End Function

    Private Function StartMain() As VideoDownloadCapture.frmMain
        Dim main As New VideoDownloadCapture.frmMain()
        main.Show()
        VideoDownloadCapture.Config.ConvertPath = IO.Path.Combine(dir, "out")
        Return main
    End Function

    ''' <summary>Chooses a preset as its card's click does, starts, waits for the end; gives the rows' items.</summary>
    Private Shared Function Convert(ByVal main As VideoDownloadCapture.frmMain, ByVal format As String, ByVal preset As String) As List(Of VideoDownloadCapture.Converter.ConvertItem)
        main.convertProfile.InitSelectedProfileAndPreset(format, preset)
        Assert.Equal(preset, main.convertProfileCombobox.Preset.PresetName)
        main.StartConvert(True)
        Dim until = Now.AddSeconds(60)
        While main.btnConvertStart.Title <> "Start" AndAlso Now < until
            Application.DoEvents()
        End While
        Return (From lvi As ListViewItem In main.lvConvert.Items Select CType(lvi.Tag, VideoDownloadCapture.Converter.ConvertItem)).ToList()
    End Function

    Private Shared Function Info(ByVal file As String) As MediaInfoWrapper.MediaInfo
        Assert.True(IO.File.Exists(file), file)
        Return New MediaInfoWrapper.MediaInfo(file)
    End Function

    <Fact>
    Public Sub Convert_TwoFilesToMp4ThenToMp3_OutputsHaveThePresetsSizeAndCodecs()
        Dim main = StartMain()
        Try
            Dim files = {Clip("a.mp4", "320x240"), Clip("b.mkv", "800x600")}
            main.Add2Convert(files)
            Assert.True(main.tabBtnConvert.Checked)
            For Each item In Convert(main, "MP4", "iPhone")
                Assert.Equal(VideoDownloadCapture.ConvertStatus.Complete, item.Status)
                Dim mi = Info(item.OutputFullName)
                Assert.Equal({"AVC", "640", "360", "AAC"}, {mi.Video(0).Format, mi.Video(0).Width, mi.Video(0).Height, mi.Audio(0).Format})
                Assert.InRange(CInt(mi.General(0).PlayTime), 1500, 2100)
            Next
            For Each item In Convert(main, "Audio", "MP3")
                Dim mi = Info(item.OutputFullName)
                Assert.Equal(".mp3", IO.Path.GetExtension(item.OutputFullName))
                Assert.Equal({"0", "MPEG Audio"}, {mi.VideoCount.ToString(), mi.Audio(0).Format})
            Next
        Finally
            main.Close()
        End Try
    End Sub

    <Fact>
    Public Sub Trim_RangeOfTheTrimBarCutsTheOutput_ChangeValueMovesTheMarker()
        Dim bar As New VideoDownloadCapture.ctl_trimbar()
        bar.ChangeValue(50)
        Assert.Equal(50, bar.Value)
        Assert.True(bar.btnMark.Left > bar.picTrackBar.Left)
        ' A click centres the marker on the clicked point and keeps it inside the track.
        Dim click = Sub(x As Integer) GetType(VideoDownloadCapture.ctl_trimbar).GetMethod("picTrackBar_MouseDown", Flags).Invoke(bar, {bar.picTrackBar, New MouseEventArgs(MouseButtons.Left, 1, x, 2, 0)})
        click(bar.picTrackBar.Width \ 2)
        Assert.Equal(50, bar.Value)
        click(bar.picTrackBar.Width)
        Assert.Equal(bar.Max, bar.Value)

        Dim main = StartMain()
        Try
            main.Add2Convert({Clip("c.mp4", "320x240")})
            main.lvConvert.Items(0).Selected = True
            main.btnConvertVideoEdit.PerformClick()
            main.convertTrimbar.SelectedRangeMin = 2
            GetType(VideoDownloadCapture.frmMain).GetMethod("convertTrimbar_RangeChanged", Flags).Invoke(main, {2})
            Assert.StartsWith("00:00:02 - 00:00:0", main.lvConvert.Items(0).SubItems(2).Text)
            Dim item = Convert(main, "MP4", "Same as source")(0)
            Assert.InRange(CInt(Info(item.OutputFullName).General(0).PlayTime), 1050, 1400)
        Finally
            main.Close()
        End Try
    End Sub

    <Fact>
    Public Sub Merge_TwoFilesOfOtherSizesAndRatesGiveOneFileOfTheFirstSize()
        Dim main = StartMain()
        Try
            main.Add2Convert({Clip("d.mp4", "640x480", 25), Clip("e.mp4", "320x240", 30)})
            main.cbConvertMerge.Checked = True
            Dim items = Convert(main, "MP4", "Same as source")
            Dim mi = Info(items(0).OutputFullName)
            Assert.Equal({"640", "480"}, {mi.Video(0).Width, mi.Video(0).Height})
            Assert.InRange(CInt(mi.General(0).PlayTime), 3400, 3900)
            Assert.Single(IO.Directory.GetFiles(VideoDownloadCapture.Config.ConvertPath))
        Finally
            main.Close()
        End Try
    End Sub

    <Fact>
    Public Sub CustomPreset_AddEditDelete_AreKeptAcrossARestart()
        Dim ctl As New VideoDownloadCapture.ctl_profile()
        ctl.LoadProfile(VideoDownloadCapture.Func.ProfileConvert)
        ctl.InitSelectedProfileAndPreset("MP4", "iPhone")
        onPresetEdit = Sub(f)
                           f.txtTitle.Text = "My phone"
                           f.cbbVideoFrameSize.SelectedItem = "320 x 240"
                           ClickOK(f)
                       End Sub
        GetType(VideoDownloadCapture.ctl_profile).GetMethod("llAddPreset_LinkClicked", Flags).Invoke(ctl, {Nothing, Nothing})
        Dim mine = Function() VideoDownloadCapture.Converter.Profile.Load().First(Function(p) p.Format = "MP4").Preset.FirstOrDefault(Function(p) p.PresetName = "My phone")
        Assert.Equal({320, 240}, {mine().VideoWidth, mine().VideoHeight})
        Assert.True(mine().isCustom)

        Dim card = ctl.PanelRight.Controls.Cast(Of VideoDownloadCapture.ctl_profile_right)().First(Function(c) c.Preset.PresetName = "My phone")
        Using f As New VideoDownloadCapture.frmPresetEdit(card.Profile, card.Preset, False)
            f.cbbVideoFrameSize.SelectedItem = "640 x 480"
            ClickOK(f)
        End Using
        Assert.Equal(640, mine().VideoWidth)

        GetType(VideoDownloadCapture.ctl_profile_right).GetMethod("ctl_profile_Click", Flags).Invoke(card, {card.btnDelete, EventArgs.Empty})
        Assert.Null(mine())
        Assert.Equal(4, VideoDownloadCapture.Converter.Profile.Load().First(Function(p) p.Format = "MP4").Preset.Length)
    End Sub

    <Fact>
    Public Sub HoveringAProfileWithFewerPresets_LeavesOnlyItsCards()
        Dim ctl As New VideoDownloadCapture.ctl_profile()
        ctl.LoadProfile(VideoDownloadCapture.Func.ProfileConvert)
        For Each profileFormat In {"Audio", "3GP"}
            Dim pro = VideoDownloadCapture.Func.ProfileConvert.First(Function(p) p.Format = profileFormat)
            GetType(VideoDownloadCapture.ctl_profile).GetMethod("profileleft_MouseHovered", Flags).Invoke(ctl, {Nothing, pro})
        Next
        Dim cards = ctl.PanelRight.Controls.Cast(Of VideoDownloadCapture.ctl_profile_right)()
        Assert.Equal(VideoDownloadCapture.Func.ProfileConvert.First(Function(p) p.Format = "3GP").Preset, cards.Select(Function(c) c.Preset))
    End Sub

    <Fact>
    Public Sub PresetEditor_ShowsUnitsRefusesATakenName_SavesBareNumbers()
        Dim mp4 = VideoDownloadCapture.Func.ProfileConvert.First(Function(p) p.Format = "MP4")
        Dim pre As New VideoDownloadCapture.Converter.Profile.Preset With {.Extension = "mp4", .VideoCodec = "H264", .AudioCodec = "AAC", .VideoBitRate = "777"}
        Using f As New VideoDownloadCapture.frmPresetEdit(mp4, pre, True)
            Assert.Equal({"custom", "Custom", "Original", "Custom"}, {pre.ImageName, f.txtTitle.Text, f.cbbVideoFrameSize.Text, f.cbbVideoBitRate.Text})
            Assert.Equal(777D, f.nudVideoBitRate.Value)
            Assert.Contains("29.97 fps", f.cbbVideoFrameRate.Items.Cast(Of String)())
            f.txtTitle.Text = "SAME AS SOURCE"
            ClickOK(f)
            Dim until = Now.AddSeconds(5)
            While messages.Count = 0 AndAlso Now < until
                Application.DoEvents()
            End While
            Assert.Equal({"A preset with this name already exists."}, messages)
            Assert.Equal("", pre.PresetName)
            f.txtTitle.Text = "Mine"
            f.cbbVideoFrameRate.SelectedItem = "25 fps"
            f.cbbAudioBitrate.SelectedItem = "128 Kbps"
            ClickOK(f)
            Assert.Equal({"Mine", "777", "25", "128", "0"}, {pre.PresetName, pre.VideoBitRate, pre.VideoFrameRate, pre.AudioBitRate, pre.VideoWidth.ToString()})
        End Using
    End Sub

    <Fact>
    Public Sub Arguments_CarryThePresetTrimTrialLimitAndMerge()
        Dim profiles = VideoDownloadCapture.Func.ProfileConvert
        Dim mp4 = profiles.First(Function(p) p.Format = "MP4"), audio = profiles.First(Function(p) p.Format = "Audio")
        Dim iphone = mp4.Preset.First(Function(p) p.PresetName = "iPhone")
        Assert.Equal(" -c:v libx264 -s 640x360 -r 30 -b:v 1000k -c:a aac -ac 2 -ar 44100 -b:a 128k", VideoDownloadCapture.Converter.ConvertItem.PresetArguments(mp4, iphone))
        Assert.Equal(" -vn -c:a libmp3lame -ac 2 -ar 44100 -b:a 128k", VideoDownloadCapture.Converter.ConvertItem.PresetArguments(audio, audio.Preset(0)))
        iphone.AudioEnable = False
        Assert.EndsWith("-b:v 1000k -an", VideoDownloadCapture.Converter.ConvertItem.PresetArguments(mp4, iphone))

        Dim item As New VideoDownloadCapture.Converter.ConvertItem(Clip("f.mp4", "320x240")) With {.OutputFullName = "o.mp3"}
        item.Trim.Enabled = True : item.Trim.StartTime = 1 : item.Trim.EndTime = 4
        Assert.Equal(String.Format(" -ss 1 -i ""{0}"" -t 0.9 -vn -c:a libmp3lame -ac 2 -ar 44100 -b:a 128k -y ""o.mp3""", item.FullName), item.Arguments(audio, audio.Preset(0), 0.9))

        Dim merge As New VideoDownloadCapture.VDC.VideoMergeInfo With {.Profile = mp4, .Preset = mp4.Preset(1)}
        merge.FullName.AddRange({"a.mp4", "b.mp4"})
        Assert.Contains("-filter_complex ""[0:v]scale=1280:720,setsar=1,fps=25[v0];[1:v]scale=1280:720,setsar=1,fps=25[v1];[v0][0:a][v1][1:a]concat=n=2:v=1:a=1[v][a]"" -map ""[v]"" -map ""[a]""", VideoDownloadCapture.Converter.ConvertItem.MergeArguments(merge, "m.mp4", 0))
    End Sub

    <Fact>
    Public Sub Options_StopAndRemoveAskFirst_TheEndIsTold_CoreNumberGivesThreads()
        Dim main = StartMain()
        Dim stopClick = Sub() GetType(VideoDownloadCapture.frmMain).GetMethod("btnConvertStart_MyClick", Flags).Invoke(main, Nothing)
        Dim mp4 = VideoDownloadCapture.Func.ProfileConvert.First(Function(p) p.Format = "MP4")
        Dim options = Sub(ask As Boolean, cores As Integer)
                          VideoDownloadCapture.Config.ConvertStopConfirm = ask : VideoDownloadCapture.Config.ConvertDeleteConfirm = ask
                          VideoDownloadCapture.Config.ConvertFinishedPrompt = ask : VideoDownloadCapture.Config.ConvertCpuCoreNumber = cores
                      End Sub
        Try
            VideoDownloadCapture.Config.ConvertOpenFolder = False
            options(True, 2)
            Assert.Contains(" -threads 2 ", VideoDownloadCapture.Converter.ConvertItem.PresetArguments(mp4, mp4.Preset(0)))
            main.Add2Convert({Clip("g.mp4", "320x240")})
            main.lvConvert.Items(0).Selected = True
            main.btnConvertRemove.PerformClick()
            main.convertProfile.InitSelectedProfileAndPreset("MP4", "Same as source")
            main.StartConvert(True)
            stopClick()
            ' The boxes close unanswered (no Yes): the row stays, the conversion goes on to its end, which is told.
            Assert.True(WaitFor(Function() messages.Count = 3), String.Join(" | ", messages))
            Assert.Equal({"Are you sure you want to remove the selected files from the list?", "Are you sure you want to stop converting?", "Converting is complete."}, messages)
            Dim item = CType(main.lvConvert.Items(0).Tag, VideoDownloadCapture.Converter.ConvertItem)
            Assert.Equal(VideoDownloadCapture.ConvertStatus.Complete, item.Status)

            options(False, 0)
            Assert.DoesNotContain("-threads", VideoDownloadCapture.Converter.ConvertItem.PresetArguments(mp4, mp4.Preset(0)))
            main.StartConvert(True)
            Assert.True(WaitFor(Function() item.Status = VideoDownloadCapture.ConvertStatus.Converting))
            stopClick()
            Assert.Equal(VideoDownloadCapture.ConvertStatus.Waitting, item.Status)
            Assert.True(WaitFor(Function() main.btnConvertStart.Title = "Start"))
            Assert.Equal(VideoDownloadCapture.ConvertStatus.Complete, Convert(main, "MP4", "Same as source")(0).Status)
            main.btnConvertRemove.PerformClick()
            Assert.Equal({3, 0}, {messages.Count, main.lvConvert.Items.Count})
        Finally
            options(True, 0)
            VideoDownloadCapture.Config.ConvertOpenFolder = True
            main.Close()
        End Try
    End Sub

End Class
