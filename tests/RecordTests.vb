''' <summary>
''' The Record tab's jobs through frmMain as the program starts it (screen through ffmpeg x11grab, sound
''' through the recorder stand-in's tone), the recording row's rules and the region frame's geometry.
''' </summary>
Public Class RecordTests
    Implements IDisposable

    Private Const Flags As Reflection.BindingFlags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
    Private ReadOnly dir As String = IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName())
    Private WithEvents dialogs As New Timer With {.Interval = 100}
    ''' <summary>What to do with the next modal window whose type has the given name (then forgotten).</summary>
    Private ReadOnly answers As New Dictionary(Of String, Action(Of Form))
    Private main As VideoDownloadCapture.frmMain

    Public Sub New()
        VideoDownloadCapture.Config.UserAppDataPath = dir
        VideoDownloadCapture.Config.ConfirmBeforeExiting = False
        VideoDownloadCapture.Config.Recording_OutputFolder = IO.Path.Combine(dir, "Recording")
        VideoDownloadCapture.Config.dirTemp = IO.Path.Combine(dir, "Temp")
        VideoDownloadCapture.Config.Recording_ShowHotkeyTips = False
        VideoDownloadCapture.Config.Recording_MinimizeWhenRecording = False
        VideoDownloadCapture.Config.Recording_AudioFilterEnable = False
        VideoDownloadCapture.Config.Recording_AudioCodec = "MP3"
        VideoDownloadCapture.Config.Recording_VideoCodec = "H.264"
        VideoDownloadCapture.Config.Recording_AutoGenerateFileName = True
        VideoDownloadCapture.Config.Recording_AudioSplitEnable = False
        VideoDownloadCapture.Config.Recording_SkipSilence = False
        VideoDownloadCapture.Config.Recording_AudioFormat = ""
        For Each name In {"ASR_DEVICES", "ASR_FFMPEG_INPUT"}
            Environment.SetEnvironmentVariable(name, Nothing)
        Next
        dialogs.Start()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        dialogs.Dispose()
        If main IsNot Nothing Then main.Close()
    End Sub

    Private Sub dialogs_Tick(sender As Object, e As EventArgs) Handles dialogs.Tick
        For Each f In Application.OpenForms.Cast(Of Form)().ToList()
            Dim act As Action(Of Form) = Nothing
            If f.Modal AndAlso answers.TryGetValue(f.GetType().Name, act) Then
                answers.Remove(f.GetType().Name)
                act(f)
            End If
        Next
    End Sub

    Private Shared Sub Wait(ByVal seconds As Double)
        Dim until = Now.AddSeconds(seconds)
        While Now < until
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        End While
    End Sub

    ''' <summary>Starts the program's main window on the Record tab with the given mode button checked.</summary>
    Private Function StartMain(ByVal mode As Func(Of VideoDownloadCapture.frmMain, RadioButton)) As VideoDownloadCapture.frmMain
        main = New VideoDownloadCapture.frmMain()
        main.Show()
        main.ShowTab(VideoDownloadCapture.Tab.Record)
        mode(main).Checked = True
        Return main
    End Function

    Private Function Record(ByVal seconds As Double) As VideoDownloadCapture.ctl_recording_item
        main.StartRecording()
        Dim row = main.recordingItem
        Assert.Equal(VideoDownloadCapture.RecordingStatus.Recording, row.RecStatus)
        Wait(seconds)
        main.StopRecording()
        Return row
    End Function

    Private Shared Function Media(ByVal file As String) As MediaInfoWrapper.MediaInfo
        Return New MediaInfoWrapper.MediaInfo(file)
    End Function

    <Fact>
    Public Sub Region_ConfirmedFrame_GivesVideoOfThatSizeAsCompletedRow_WithBoundaryWhileRecording()
        StartMain(Function(m) m.rbRecordRegion)
        answers("Form") = Sub(host)
                                     Dim frame = host.Controls.OfType(Of VideoDownloadCapture.UC_Screen_ResizeControl)().Single()
                                     frame.Bounds = New Rectangle(40, 60, 200, 150)
                                     GetType(Control).GetMethod("OnDoubleClick", Flags).Invoke(frame, {EventArgs.Empty})
                                 End Sub
        main.StartRecording()
        Dim boundary = Application.OpenForms.OfType(Of VideoDownloadCapture.frmSelection)().Single()
        Assert.Equal(New Rectangle(37, 57, 206, 156), boundary.Bounds)
        Wait(2)
        Dim row = main.recordingItem
        main.StopRecording()

        Assert.Empty(Application.OpenForms.OfType(Of VideoDownloadCapture.frmSelection)())
        Assert.Equal(VideoDownloadCapture.RecordingStatus.Completed, row.RecStatus)
        Assert.Same(row, main.pnlRecordings.Controls(0))
        Dim mi = Media(row.FullName)
        Assert.Equal({"200", "150"}, {mi.Video(0).Width, mi.Video(0).Height})
        Assert.Equal(1, mi.AudioCount)
        Assert.Contains("200x150", row.lblInfo.Text)
        Assert.Equal(New Rectangle(40, 60, 200, 150), VideoDownloadCapture.Config.Recording_Region)
    End Sub

    <Fact>
    Public Sub FullScreen_GivesVideoOfTheScreenSize_MinimizedWindowIsShownAgainAtStop()
        StartMain(Function(m) m.rbRecordScreen)
        VideoDownloadCapture.Config.Recording_MinimizeWhenRecording = True
        Dim seen As New List(Of Boolean)
        AddHandler main.VisibleChanged, Sub() seen.Add(main.Visible)
        Dim row = Record(1.5)
        Assert.Equal({False, True}, seen)
        Dim mi = Media(row.FullName)
        Assert.Equal({Screen.PrimaryScreen.Bounds.Width.ToString(), Screen.PrimaryScreen.Bounds.Height.ToString()}, {mi.Video(0).Width, mi.Video(0).Height})
    End Sub

    <Fact>
    Public Sub Window_ClickedWindowIsPreviewedAndRecordedAtItsSize()
        StartMain(Function(m) m.rbRecordWindow)
        Using target As New Form With {.FormBorderStyle = FormBorderStyle.None, .StartPosition = FormStartPosition.Manual, .Bounds = New Rectangle(700, 500, 300, 220), .TopMost = True}
            target.Show()
            Wait(0.5)
            answers("Form") = Sub(host) GetType(Control).GetMethod("OnMouseUp", Flags).Invoke(host, {New MouseEventArgs(MouseButtons.Left, 1, 800, 600, 0)})
            Dim previewed As Size
            answers("frmPrevewSelectedWindow") = Sub(p)
                                                                                  previewed = CType(p, VideoDownloadCapture.frmPrevewSelectedWindow).PictureBox1.Image.Size
                                                                                  p.Close()
                                                                              End Sub
            Dim row = Record(1.5)
            Assert.Equal(New Size(300, 220), previewed)
            Dim mi = Media(row.FullName)
            Assert.Equal({"300", "220"}, {mi.Video(0).Width, mi.Video(0).Height})
        End Using
    End Sub

    <Fact>
    Public Sub AudioOnly_KeepsPlayableFile_FilterDeletesOneShorterThanTheMinimum()
        StartMain(Function(m) m.rbRecordAudio)
        VideoDownloadCapture.Config.Recording_AudioFilterEnable = True
        VideoDownloadCapture.Config.Recording_AudioFilterSeconds = 2
        Dim kept = Record(3)
        Dim dropped = Record(0.5)

        Assert.Equal(".mp3", IO.Path.GetExtension(kept.FullName))
        Assert.Equal(VideoDownloadCapture.RecordingStatus.Completed, kept.RecStatus)
        Dim mi = Media(kept.FullName)
        Assert.Equal(0, mi.VideoCount)
        Assert.InRange(CInt(mi.General(0).PlayTime), 2000, 5000)
        Assert.False(IO.File.Exists(dropped.FullName))
        Assert.Equal({kept}, main.pnlRecordings.Controls.Cast(Of Control)())
    End Sub

    <Fact>
    Public Sub Options_DevicesFormatNameSilenceSplitAndVideoBitrateTakeEffect()
        IO.Directory.CreateDirectory(dir)
        Dim devices = IO.Path.Combine(dir, "devices"), repeaterLog = IO.Path.Combine(dir, "repeater.log")
        IO.File.WriteAllLines(devices, {"render|Speakers (Realtek)|Speakers|Realtek", "render|Headphones (USB Audio)|Headphones|USB Audio", "render|Line 1 (Zenvitor_AudioDevice)|Line 1|Zenvitor_AudioDevice",
                                        "input|Realtek (Realtek)|Microphone|InputChannelType_Microphone", "input|USB Audio (USB Audio)|Headset|InputChannelType_Microphone", "input|Zenvitor_AudioDevice (Zenvitor_AudioDevice)|Line 1|InputChannelType_VirtualAudioCable"})
        Environment.SetEnvironmentVariable("ASR_DEVICES", devices)
        Environment.SetEnvironmentVariable("ZV_REPEATER_LOG", repeaterLog)
        ' 1 s of tone, 1.5 s of silence, again and again
        Environment.SetEnvironmentVariable("ASR_FFMPEG_INPUT", "-f lavfi -i 'aevalsrc=if(lt(mod(t\,2.5)\,1)\,0.5*sin(2*PI*440*t)\,0):s=44100:c=stereo'")
        VideoDownloadCapture.Config.Recording_From = VideoDownloadCapture.RecordingFrom.Both
        VideoDownloadCapture.Config.Recording_PlaybackDevice = "Headphones (USB Audio)"
        VideoDownloadCapture.Config.Recording_RecordingDevice = "USB Audio (USB Audio), Headset"
        VideoDownloadCapture.Config.Recording_AudioFormat = "22050 Hz, 64 kbps, Mono"
        VideoDownloadCapture.Config.Recording_AutoGenerateFileName = False
        VideoDownloadCapture.Config.Recording_SkipSilence = True
        VideoDownloadCapture.Config.Recording_AudioSplitEnable = True
        VideoDownloadCapture.Config.Recording_AudioSplitMilliseconds = 1000
        StartMain(Function(m) m.rbRecordAudio)
        answers("Form") = Sub(box)
                              box.Controls.OfType(Of TextBox)().Single().Text = "take"
                              CType(box.AcceptButton, Button).PerformClick()
                          End Sub
        Record(7.2)

        Dim files = main.pnlRecordings.Controls.Cast(Of VideoDownloadCapture.ctl_recording_item)().Select(Function(r) r.FullName).ToList()
        Assert.Equal(3, files.Count)
        Assert.Contains(IO.Path.Combine(VideoDownloadCapture.Config.Recording_OutputFolder, "take.mp3"), files)
        For Each file In files
            Dim mi = Media(file)
            Assert.InRange(CInt(mi.General(0).PlayTime), 700, 1400)
            Assert.Contains("22.05", mi.Audio(0).SamplingRateString)
            Assert.Contains("1 channel", mi.Audio(0).Inform)
        Next
        Dim repeaters = IO.File.ReadAllText(repeaterLog)
        Assert.Contains("/Output:Headphones (USB Audio) ", repeaters)
        Assert.Contains("/Input:USB Audio (USB Audio) ", repeaters)

        VideoDownloadCapture.Config.Recording_AutoGenerateFileName = True
        VideoDownloadCapture.Config.Recording_VideoBitrate = 300
        main.rbRecordScreen.Checked = True
        Assert.Contains("bitrate=300 ", Media(Record(1.5).FullName).Video(0).Inform)
    End Sub

    <Fact>
    Public Sub PauseAndResume_LeaveThePausedTimeOut_BoundaryShowsPaused()
        VideoDownloadCapture.Config.Recording_Region = New Rectangle(0, 0, 160, 120)
        StartMain(Function(m) m.rbRecordRegion)
        answers("Form") = Sub(host) GetType(Control).GetMethod("OnDoubleClick", Flags).Invoke(host.Controls(0), {EventArgs.Empty})
        main.StartRecording()
        Dim row = main.recordingItem
        Wait(1.5)
        main.PauseRecording()
        Assert.Equal(VideoDownloadCapture.RecordingStatus.Paused, row.RecStatus)
        Assert.True(Application.OpenForms.OfType(Of VideoDownloadCapture.frmSelection)().Single().isPauseRecording)
        Wait(3)
        main.PauseRecording()
        Assert.Equal(VideoDownloadCapture.RecordingStatus.Recording, row.RecStatus)
        Wait(1.5)
        main.StopRecording()
        Assert.InRange(CInt(Media(row.FullName).General(0).PlayTime), 2000, 4500)
    End Sub

    <Fact>
    Public Sub Row_PlayOpensThePlayer_DeleteAskedYesRemovesRowAndFile()
        StartMain(Function(m) m.rbRecordScreen)
        Dim row = Record(1)
        row.PlayToolStripMenuItem.PerformClick()
        Dim player = Application.OpenForms.OfType(Of VideoDownloadCapture.frmPlayer)().Last()
        Assert.Equal(IO.Path.GetFileName(row.FullName), player.Text)
        player.Dispose()

        answers("MessageBoxForm") = Sub(box) AnswerBox(box, "Yes")
        row.RemoveToolStripMenuItem.PerformClick()
        Assert.False(IO.File.Exists(row.FullName))
        Assert.Empty(main.pnlRecordings.Controls)
    End Sub

    <Fact>
    Public Sub RecordingRow_MenuFollowsStatusAndType_TitleRenamesTheFile()
        IO.Directory.CreateDirectory(VideoDownloadCapture.Config.Recording_OutputFolder)
        Dim file = IO.Path.Combine(VideoDownloadCapture.Config.Recording_OutputFolder, "take.mp3")
        Using p = Process.Start(New ProcessStartInfo("ffmpeg", "-v error -y -f lavfi -i sine=d=2 """ & file & """") With {.UseShellExecute = False})
            p.WaitForExit()
        End Using
        Dim panel As New Panel
        Dim row As New VideoDownloadCapture.ctl_recording_item(Nothing, panel, VideoDownloadCapture.RecordingType.Audio, file)
        panel.Controls.Add(row)
        Assert.NotEqual(IntPtr.Zero, row.Handle)
        Dim opening = Sub() GetType(VideoDownloadCapture.ctl_recording_item).GetMethod("ContextMenuStrip1_Opening", Flags).Invoke(row, {Nothing, New System.ComponentModel.CancelEventArgs()})

        row.RecStatus = VideoDownloadCapture.RecordingStatus.Recording
        opening()
        Assert.Equal({True, False, False, False, False}, {row.StopRecordingToolStripMenuItem.Enabled, row.PlayToolStripMenuItem.Enabled, row.ConvertToolStripMenuItem.Enabled, row.EditToolStripMenuItem.Enabled, row.TrackInfoToolStripMenuItem.Enabled})
        Assert.False(row.btnDelete.Visible)

        row.RecStatus = VideoDownloadCapture.RecordingStatus.Completed
        opening()
        Assert.Equal({False, True, True, True, True}, {row.StopRecordingToolStripMenuItem.Enabled, row.PlayToolStripMenuItem.Enabled, row.ConvertToolStripMenuItem.Enabled, row.EditToolStripMenuItem.Enabled, row.TrackInfoToolStripMenuItem.Enabled})
        Assert.StartsWith("2 s", row.lblDuration.Text)
        Assert.StartsWith("MPEG Audio", row.lblInfo.Text)

        GetType(VideoDownloadCapture.ctl_recording_item).GetMethod("myRecordingItem_Click", Flags).Invoke(row, {row.lblTitle, EventArgs.Empty})
        Assert.True(row.txtTitle.Visible)
        row.txtTitle.Text = "renamed"
        GetType(VideoDownloadCapture.ctl_recording_item).GetMethod("txtTitle_KeyDown", Flags).Invoke(row, {Nothing, New KeyEventArgs(Keys.Enter)})
        Assert.Equal(IO.Path.Combine(VideoDownloadCapture.Config.Recording_OutputFolder, "renamed.mp3"), row.FullName)
        Assert.Equal("renamed.mp3", row.Title)
        Assert.True(IO.File.Exists(row.FullName))
        Assert.False(IO.File.Exists(file))
    End Sub

    <Fact>
    Public Sub RowEditors_TrackInfoWritesTags_AudioEditorKeepsThePartChosen()
        IO.Directory.CreateDirectory(VideoDownloadCapture.Config.dirTemp)
        Dim file = IO.Path.Combine(dir, "edit.mp3")
        Using p = Process.Start(New ProcessStartInfo("ffmpeg", "-v error -y -f lavfi -i sine=d=4 """ & file & """") With {.UseShellExecute = False})
            p.WaitForExit()
        End Using
        Using tags As New VideoDownloadCapture.frmEditTrackInfo(file)
            tags.Show()
            tags.Boxes(0).Text = "A title"
            tags.btnSave.PerformClick()
        End Using
        Using editor As New VideoDownloadCapture.frmEditAudio(file)
            editor.Show()
            Assert.Equal(4D, Math.Round(editor.nudDuration.Value))
            editor.nudFrom.Value = 1
            editor.nudDuration.Value = 2
            editor.btnSave.PerformClick()
        End Using
        Assert.Equal("A title", New VideoDownloadCapture.frmEditTrackInfo(file).Boxes(0).Text)
        Assert.InRange(CInt(Media(file).General(0).PlayTime), 1900, 2200)
    End Sub

    <Fact>
    Public Sub ResizeFrame_HandlesSitOnItsEdges_DropIsClampedInsideTheScreenForm()
        Using host As New Form With {.FormBorderStyle = FormBorderStyle.None, .StartPosition = FormStartPosition.Manual, .Bounds = New Rectangle(0, 0, 800, 600)}
            Dim frame As New VideoDownloadCapture.UC_Screen_ResizeControl With {.ParentPanel = host}
            host.Controls.Add(frame)
            host.Show()
            frame.Bounds = New Rectangle(100, 100, 372, 242)
            Dim sizes As New List(Of Rectangle)
            AddHandler frame.Re_Size, Sub(l, t, w, h) sizes.Add(New Rectangle(l, t, w, h))
            frame.SquareSize = New Size(10, 10)
            Assert.Equal(New Point(181, 0), frame.PanelTop.Location)
            Assert.Equal(New Point(360, 230), frame.PanelRightDown.Location)
            Assert.Equal(New Point(0, 116), frame.PanelLeft.Location)

            frame.Location = New Point(700, -20)
            GetType(VideoDownloadCapture.UC_Screen_ResizeControl).GetMethod("me_MouseUp", Flags).Invoke(frame, {Nothing, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)})
            Assert.Equal(New Rectangle(800 - 372, 0, 372, 242), sizes.Last())
        End Using
    End Sub

End Class
