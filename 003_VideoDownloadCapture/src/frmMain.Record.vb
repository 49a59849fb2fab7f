''' <summary>
''' The Record tab: choose a region, the full screen, a window or sound only and the sound source, then
''' start, pause and stop with the button or the configured hotkeys. The screen goes through Func.Cap,
''' the sound through Func.ASR routed by Func.ACA (EvneTia); each recording is a ctl_recording_item row.
''' </summary>
Partial Class frmMain

    Friend WithEvents rbRecordRegion As New RadioButton With {.Margin = New Padding(10, 14, 0, 0), .Text = "Region", .AutoSize = True}
    Friend WithEvents rbRecordScreen As New RadioButton With {.Margin = New Padding(10, 14, 0, 0), .Text = "Full screen", .AutoSize = True}
    Friend WithEvents rbRecordWindow As New RadioButton With {.Margin = New Padding(10, 14, 0, 0), .Text = "Window", .AutoSize = True}
    Friend WithEvents rbRecordAudio As New RadioButton With {.Margin = New Padding(10, 14, 0, 0), .Text = Lang.commAudio, .AutoSize = True}
    Private WithEvents cmbRecordFrom As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList, .Width = 250, .Margin = New Padding(10, 14, 10, 0)}
    Friend WithEvents btnRecord As New UC_StartStopButton With {.Margin = New Padding(20, 4, 0, 0)}
    Friend WithEvents btnRecordPause As New UC_Button With {.Enabled = False, .Margin = New Padding(10, 14, 0, 0)}
    Friend pnlRecordings As New Panel With {.Dock = DockStyle.Fill, .AutoScroll = True, .BackColor = Color.White}
    Private WithEvents timerRecordHotkey As New Timer With {.Interval = 50}

    ''' <summary>The row of the recording in progress, or Nothing.</summary>
    Friend recordingItem As ctl_recording_item
    Private recordingBoundary As frmSelection
    Private recordingSound As String = ""
    Private recordingHotkeyDown As String = ""
    Private ReadOnly recordingTime As New Stopwatch

    Private Sub InitRecordTab()
        Dim bar As New FlowLayoutPanel With {.Dock = DockStyle.Top, .AutoSize = True, .Padding = New Padding(0, 0, 0, 8)}
        bar.Controls.AddRange(New Control() {rbRecordRegion, rbRecordScreen, rbRecordWindow, rbRecordAudio, cmbRecordFrom, btnRecord, btnRecordPause})
        pnlRecord.Controls.Add(pnlRecordings)
        pnlRecord.Controls.Add(bar)
        cmbRecordFrom.Items.AddRange(New Object() {"System sound", "Microphone", "System sound and microphone"})
        cmbRecordFrom.SelectedIndex = Config.Recording_From
        Dim modes() As RadioButton = {rbRecordRegion, rbRecordScreen, rbRecordWindow, rbRecordAudio}
        modes(Math.Max(0, Math.Min(3, Config.Recording_Mode))).Checked = True
        btnRecord.Title = Lang.btnStart
        btnRecordPause.Title = Lang.btnPause
        timerRecordHotkey.Enabled = True
        ' The recorder raises its level events through its own window, which a hidden control lacks until asked.
        Func.ASR.Handle.ToString()
    End Sub

    Private Sub RecordChoice_Changed(sender As Object, e As EventArgs) Handles rbRecordRegion.CheckedChanged, rbRecordScreen.CheckedChanged, rbRecordWindow.CheckedChanged, rbRecordAudio.CheckedChanged, cmbRecordFrom.SelectedIndexChanged
        Dim mode As Integer = Array.FindIndex({rbRecordRegion, rbRecordScreen, rbRecordWindow, rbRecordAudio}, Function(r) r.Checked)
        If mode >= 0 Then Config.Recording_Mode = mode
        If cmbRecordFrom.SelectedIndex >= 0 Then Config.Recording_From = CType(cmbRecordFrom.SelectedIndex, RecordingFrom)
    End Sub

    Private Sub btnRecord_MyClick() Handles btnRecord.MyClick
        If recordingItem Is Nothing Then StartRecording() Else StopRecording()
    End Sub

    Private Sub btnRecordPause_MyClick(sender As Object, e As EventArgs) Handles btnRecordPause.MyClick
        PauseRecording()
    End Sub

    ''' <summary>Asks for the region or window when needed, shows the hotkey tips, then records.</summary>
    Public Sub StartRecording()
        If recordingItem IsNot Nothing OrElse recordingStarting Then Return
        recordingStarting = True
        Try
            BeginRecording()
        Finally
            recordingStarting = False
        End Try
    End Sub
    Private recordingStarting As Boolean = False

    Private Sub BeginRecording()
        Dim area As Rectangle = Screen.PrimaryScreen.Bounds
        Dim hWnd As IntPtr = IntPtr.Zero
        If rbRecordRegion.Checked Then
            area = SelectRecordingArea(False, hWnd)
            If area.IsEmpty Then Return
            Config.Recording_Region = area
        ElseIf rbRecordWindow.Checked Then
            area = SelectRecordingArea(True, hWnd)
            If hWnd = IntPtr.Zero Then Return
        End If
        If Config.Recording_ShowHotkeyTips Then
            Using tips As New frmRecordingTips()
                tips.ShowDialog(Me)
            End Using
        End If

        Dim type As RecordingType = If(rbRecordAudio.Checked, RecordingType.Audio, RecordingType.Video)
        IO.Directory.CreateDirectory(Config.Recording_OutputFolder)
        IO.Directory.CreateDirectory(Config.dirTemp)
        Dim file As String = IO.Path.Combine(Config.Recording_OutputFolder, Tools.GetAutoNameFromTime() & RecordingExtension(type))
        recordingSound = If(type = RecordingType.Audio, file, IO.Path.Combine(Config.dirTemp, IO.Path.GetFileNameWithoutExtension(file) & ".wav"))
        ' The speaker and microphone chosen in Options are lent to Func.ACA for this start (an empty or vanished
        ' choice leaves its defaults, as frmOptions.SelectDevice does); its defaults come back after it.
        Dim speakers As EvneTia.EvneTia.CoreAudio.Playback = Func.ACA.PlaybackDevice, mics As EvneTia.EvneTia.CoreAudio.Recording = Func.ACA.RecordingDevice
        Dim defaults() As Object = {speakers.DefaultPlaybackDevice_Name, mics.MicrophoneID, mics.MicrophoneName, mics.MicrophoneChannelID}
        Try
            Dim from As RecordingFrom = Config.Recording_From
            If If(speakers.Devices, {}).Any(Function(d) d.FullName = Config.Recording_PlaybackDevice) Then speakers.DefaultPlaybackDevice_Name = Config.Recording_PlaybackDevice
            Dim mic As EvneTia.EvneTia.RecordingDeviceInfo = If(mics.Devices, {}).FirstOrDefault(Function(d) d.FullName & ", " & d.ChannelName = Config.Recording_RecordingDevice)
            If mic IsNot Nothing Then
                mics.MicrophoneID = mic.ID
                mics.MicrophoneName = mic.FullName
                mics.MicrophoneChannelID = mic.ChannelID
            End If
            Func.ACA.Start(CType(from, EvneTia.EvneTia.RecordFrom))
            Func.ASR.SetRecordingMode(AudioSoundRecorder.enumRecordingModes.Progressive)
            Func.ASR.RecordingFrequency = If(Config.Recording_AudioFormat = "", 44100, CInt(Val(Config.Recording_AudioFormat)))
            Func.ASR.RecordingChannels = If(Config.Recording_AudioFormat Like "*Mono", 1, 2)
            Func.ASR.SkipSilence = type = RecordingType.Audio AndAlso Config.Recording_SkipSilence
            Func.ASR.SilenceSplitMs = If(type = RecordingType.Audio AndAlso Config.Recording_AudioSplitEnable, Config.Recording_AudioSplitMilliseconds, 0)
            If from = RecordingFrom.DeviceSound Then
                Func.ASR.StartFromDirectSoundDevice(Func.ACA.RecordingDevice.MicrophoneID, Func.ACA.RecordingDevice.MicrophoneChannelID, recordingSound)
            Else
                Func.ASR.StartFromDirectSoundDevice(Func.ACA.RecordingDevice.VirtualRecordingDevice_ID, Func.ACA.RecordingDevice.VirtualRecordingDevice_Channel_ID, recordingSound)
            End If
            If type = RecordingType.Video Then
                With Func.Cap
                    .OutputFileName = file
                    .CapturingType = If(hWnd <> IntPtr.Zero, BytescoutScreenCapturingLib.CaptureAreaType.catWindow, If(rbRecordScreen.Checked, BytescoutScreenCapturingLib.CaptureAreaType.catScreen, BytescoutScreenCapturingLib.CaptureAreaType.catRegion))
                    .CaptureRectLeft = area.Left
                    .CaptureRectTop = area.Top
                    .CaptureRectWidth = area.Width
                    .CaptureRectHeight = area.Height
                    .WindowHandle = hWnd
                    .CaptureMouseCursor = Config.Recording_MouseCursor
                    .FPS = Config.Recording_VideoFPS
                    .VideoBitrate = Config.Recording_VideoBitrate
                    .AudioFileName = recordingSound
                    .Run()
                End With
                If Config.Recording_ShowBoundary AndAlso Not rbRecordScreen.Checked Then
                    recordingBoundary = New frmSelection(area)
                    recordingBoundary.Show()
                    BoundaryShape(False)
                End If
            End If
        Catch ex As Exception
            Tools.log(ex.ToString, True)
            Func.ASR.Stop()
            Func.ACA.Stop()
            Tools.MsgBox.Show(ex.Message, MsgboxType.Critical, False)
            Return
        Finally
            speakers.DefaultPlaybackDevice_Name = defaults(0)
            mics.MicrophoneID = defaults(1)
            mics.MicrophoneName = defaults(2)
            mics.MicrophoneChannelID = defaults(3)
        End Try

        AddRecordingRow(type, file)
        btnRecord.Title = Lang.btnStop
        btnRecordPause.Enabled = True
        If Config.Recording_MinimizeWhenRecording Then Me.WindowState = FormWindowState.Minimized
    End Sub

    ''' <summary>The row of a recording that starts now.</summary>
    Private Sub AddRecordingRow(ByVal type As RecordingType, ByVal file As String)
        recordingItem = New ctl_recording_item(Func.ASR, pnlRecordings, type, file)
        AddHandler recordingItem.Play, AddressOf RecordingItem_Play
        AddHandler recordingItem.StopRecording, AddressOf StopRecording
        AddHandler recordingItem.Add2Convert, AddressOf Add2Convert
        AddHandler recordingItem.Delete, Sub(f) Tools.log("Recording deleted: " & f, True)
        AddHandler recordingItem.SelectedChanged, AddressOf RecordingItem_SelectedChanged
        AddHandler recordingItem.eventResize, AddressOf RecordingItem_eventResize
        pnlRecordings.Controls.Add(recordingItem)
        recordingItem.CreateControl()
        recordingItem.RecStatus = RecordingStatus.Recording
        recordingTime.Restart()
    End Sub

    ''' <summary>
    ''' Called by the recorder's thread when the sound came back after a silence longer than
    ''' Config.Recording_AudioSplitMilliseconds, which ended the file: the sound goes on in a new file and row.
    ''' </summary>
    Private Sub AudioSoundRecorder1_SilenceSplit(ByVal sender As Object, ByVal e As AudioSoundRecorder.SilenceSplitEventArgs) Handles AudioSoundRecorder1.SilenceSplit
        Dim file As String = IO.Path.Combine(Config.Recording_OutputFolder, Tools.GetAutoNameFromTime(True) & RecordingExtension(RecordingType.Audio))
        e.strNextPath = file
        BeginInvoke(Sub()
                        If recordingItem Is Nothing Then Return
                        recordingItem.RecStatus = RecordingStatus.Completed
                        recordingMeter = IntPtr.Zero
                        AddRecordingRow(RecordingType.Audio, file)
                    End Sub)
    End Sub

    ''' <summary>Pauses a running recording, or resumes a paused one.</summary>
    Public Sub PauseRecording()
        If recordingItem Is Nothing Then Return
        Dim pause As Boolean = recordingItem.RecStatus <> RecordingStatus.Paused
        If pause Then Func.ASR.Pause() Else Func.ASR.Resume()
        If recordingItem.RecordingType = RecordingType.Video Then
            If pause Then Func.Cap.Pause() Else Func.Cap.Resume()
        End If
        If recordingBoundary IsNot Nothing Then recordingBoundary.isPauseRecording = pause
        BoundaryShape(pause)
        recordingItem.RecStatus = If(pause, RecordingStatus.Paused, RecordingStatus.Recording)
        If pause Then recordingTime.Stop() Else recordingTime.Start()
    End Sub

    ''' <summary>Ends the recording: the file is completed and its row shows it.</summary>
    Public Sub StopRecording()
        If recordingItem Is Nothing Then Return
        Dim item As ctl_recording_item = recordingItem
        recordingItem = Nothing
        recordingMeter = IntPtr.Zero
        If recordingBoundary IsNot Nothing Then recordingBoundary.Dispose()
        recordingBoundary = Nothing
        Func.ASR.Stop()
        Func.ACA.Stop()
        If item.RecordingType = RecordingType.Video Then
            Func.Cap.Stop()
            If IO.File.Exists(recordingSound) Then IO.File.Delete(recordingSound)
        End If
        Func.hasRecordedVideoOrAudio = True
        AskRecordingName(item)
        item.RecStatus = RecordingStatus.Completed
        btnRecord.Title = Lang.btnStart
        btnRecordPause.Enabled = False
        If Config.Recording_MinimizeWhenRecording Then
            ' Hide, then Show maps the window again on X, where Mono does not report an iconified window as Minimized.
            Me.Hide()
            ActiveMe()
        End If
    End Sub

    ''' <summary>Without Config.Recording_AutoGenerateFileName the file's name is asked for (the generated one offered).</summary>
    Private Sub AskRecordingName(ByVal item As ctl_recording_item)
        If Config.Recording_AutoGenerateFileName Then Return
        Dim name As String = InputBox(Lang.commFileName, App.Name, IO.Path.GetFileNameWithoutExtension(item.FullName)).Trim()
        If name <> "" Then item.RenameTo(name)
    End Sub

    ''' <summary>
    ''' The boundary keeps only its frame (and the "Paused" label while paused), so the recorded area is
    ''' not covered where the form's TransparencyKey is not drawn (Mono on X).
    ''' </summary>
    Private Sub BoundaryShape(ByVal paused As Boolean)
        If recordingBoundary Is Nothing Then Return
        Dim w As Integer = recordingBoundary.Width, h As Integer = recordingBoundary.Height
        Dim shape As IntPtr = Zenvitor.ScreenCapturing.Win32.CreateRectRgn(0, 0, w, h)
        Dim part As IntPtr = Zenvitor.ScreenCapturing.Win32.CreateRectRgn(3, 3, w - 3, h - 3)
        Zenvitor.ScreenCapturing.Win32.CombineRgn(shape, shape, part, Zenvitor.ScreenCapturing.Win32.RGN_DIFF)
        Zenvitor.ScreenCapturing.Win32.DeleteObject(part)
        If paused Then
            With recordingBoundary.lblPause.Bounds
                part = Zenvitor.ScreenCapturing.Win32.CreateRectRgn(.Left, .Top, .Right, .Bottom)
            End With
            Zenvitor.ScreenCapturing.Win32.CombineRgn(shape, shape, part, Zenvitor.ScreenCapturing.Win32.RGN_OR)
            Zenvitor.ScreenCapturing.Win32.DeleteObject(part)
        End If
        Zenvitor.ScreenCapturing.Win32.SetWindowRgn(recordingBoundary.Handle, shape, True)
    End Sub

    ''' <summary>One row is selected at a time.</summary>
    Private Sub RecordingItem_SelectedChanged(ByVal item As ctl_recording_item, ByVal selected As Boolean)
        If Not selected Then Return
        For Each other As ctl_recording_item In pnlRecordings.Controls
            If other IsNot item AndAlso other.Selected Then other.Selected = False
        Next
    End Sub

    ''' <summary>The sound level of a sound recording shows as a bar in its row's spectrum box.</summary>
    Private Sub RecordingItem_eventResize(ByVal item As ctl_recording_item, ByVal spectrum As PictureBox)
        If item IsNot recordingItem Then Return
        If recordingMeter = IntPtr.Zero Then recordingMeter = Func.ASR.GraphicBarsManager.Create(spectrum.Handle, 0, 0, spectrum.Width, spectrum.Height)
        Control.FromHandle(recordingMeter).Size = spectrum.Size
    End Sub
    Private recordingMeter As IntPtr = IntPtr.Zero

    Private Sub AudioSoundRecorder1_VUMeterValueChange(ByVal sender As Object, ByVal e As AudioSoundRecorder.VUMeterValueChangeEventArgs) Handles AudioSoundRecorder1.VUMeterValueChange
        If recordingMeter <> IntPtr.Zero Then Func.ASR.GraphicBarsManager.SetValue(recordingMeter, Math.Max(e.nPeakLeft, e.nPeakRight))
    End Sub

    ''' <summary>The file type of a recording, from the codec chosen in Options.</summary>
    Friend Shared Function RecordingExtension(ByVal type As RecordingType) As String
        If type = RecordingType.Audio Then Return If(Config.Recording_AudioCodec = "AAC", ".m4a", If(Config.Recording_AudioCodec = "PCM", ".wav", ".mp3"))
        Return If(Config.Recording_VideoCodec = "WMV", ".wmv", If(Config.Recording_VideoCodec = "MPEG-4", ".avi", ".mp4"))
    End Function

    Private Sub RecordingItem_Play(item As ctl_recording_item, fullName As String, type As RecordingType)
        Dim frm As New frmPlayer
        frm.Init(fullName)
        frm.Show()
    End Sub

    ''' <summary>
    ''' The recording's time in its row, and the Start, Stop, Pause and Boss hotkeys wherever the keyboard is:
    ''' the timer acts when it sees a hotkey's keys go down; the main window's hotkey filter
    ''' (HotkeyPressed) acts on one it has not.
    ''' </summary>
    Private Sub timerRecordHotkey_Tick(sender As Object, e As EventArgs) Handles timerRecordHotkey.Tick
        If recordingItem IsNot Nothing Then recordingItem.Duration = recordingTime.Elapsed.ToString("hh\:mm\:ss\.ff")
        Dim down As String = ""
        If Config.HotkeyEnable Then
            For Each action As String In {"Start", "Stop", "Pause", "Boss"}
                If IsHotkeyDown(RecordHotkeyOf(action)) Then down = action
            Next
        End If
        If down <> recordingHotkeyDown Then
            recordingHotkeyDown = down
            If down <> "" Then RecordHotkey(down)
        End If
    End Sub

    Private Sub frmMain_HotkeyPressed(ByVal action As String) Handles Me.HotkeyPressed
        If action = recordingHotkeyDown Then Return
        If IsHotkeyDown(RecordHotkeyOf(action)) Then recordingHotkeyDown = action
        RecordHotkey(action)
    End Sub

    Private Shared Function RecordHotkeyOf(ByVal action As String) As String
        Return If(action = "Start", Config.HotkeyStart, If(action = "Stop", Config.HotkeyStop, If(action = "Pause", Config.HotkeyPause, Config.HotkeyBoss)))
    End Function

    Private Sub RecordHotkey(ByVal action As String)
        Select Case action
            Case "Start" : StartRecording()
            Case "Stop" : StopRecording()
            Case "Pause" : PauseRecording()
            Case "Boss"
                ' The boss key minimizes the window; the next press shows it again (Hide, then Show maps it on X).
                bossHidden = Not bossHidden
                If bossHidden Then
                    Me.WindowState = FormWindowState.Minimized
                Else
                    Me.Hide()
                    ActiveMe()
                End If
        End Select
    End Sub

    ''' <summary>True while the key of a hotkey such as "F7" or "Ctrl+Alt+R" and its modifiers are held down.</summary>
    Friend Shared Function IsHotkeyDown(ByVal hotkey As String) As Boolean
        Dim key As Keys
        Try
            key = frmOptions.ParseHotkey(hotkey)
        Catch ex As ArgumentException
            Return False
        End Try
        If (key And Keys.KeyCode) = Keys.None Then Return False
        For Each k As Keys In {key And Keys.KeyCode, If(key.HasFlag(Keys.Control), Keys.ControlKey, Keys.None), If(key.HasFlag(Keys.Alt), Keys.Menu, Keys.None)}
            If k <> Keys.None AndAlso Zenvitor.ScreenCapturing.Win32.GetAsyncKeyState(k) >= 0 Then Return False
        Next
        Return True
    End Function

    ''' <summary>
    ''' Shows the screen, frozen, over the whole display. A region is set with the frame
    ''' (UC_Screen_ResizeControl: double-click confirms, right click cancels); a window is the one
    ''' clicked, highlighted while its snapshot is previewed. Returns the area, empty when cancelled.
    ''' </summary>
    Private Function SelectRecordingArea(ByVal window As Boolean, ByRef hWnd As IntPtr) As Rectangle
        Dim bounds As Rectangle = Screen.PrimaryScreen.Bounds
        Dim shot As New Bitmap(bounds.Width, bounds.Height)
        Using g As Graphics = Graphics.FromImage(shot)
            g.CopyFromScreen(bounds.Location, Point.Empty, bounds.Size)
        End Using
        Dim result As Rectangle = Rectangle.Empty
        Dim clicked As Point = Point.Empty
        Using host As New Form With {.FormBorderStyle = FormBorderStyle.None, .StartPosition = FormStartPosition.Manual, .Bounds = bounds,
                                     .TopMost = True, .ShowInTaskbar = False, .BackgroundImage = shot, .Cursor = Cursors.Cross, .KeyPreview = True}
            AddHandler host.KeyDown, Sub(s, e) If e.KeyCode = Keys.Escape Then host.Close()
            If window Then
                AddHandler host.MouseUp, Sub(s, e)
                                             clicked = host.PointToScreen(e.Location)
                                             host.Close()
                                         End Sub
            Else
                Dim frame As New UC_Screen_ResizeControl With {.ParentPanel = host, .Bounds = Rectangle.Intersect(Config.Recording_Region, New Rectangle(Point.Empty, bounds.Size))}
                If frame.Width < 50 OrElse frame.Height < 50 Then frame.Bounds = New Rectangle(100, 100, 640, 480)
                host.Controls.Add(frame)
                AddHandler frame.myDoubleClick, Sub()
                                                    result = frame.Bounds
                                                    host.Close()
                                                End Sub
                AddHandler frame.myRightMouseClick, Sub() host.Close()
            End If
            host.ShowDialog(Me)
        End Using
        Application.DoEvents()
        If window AndAlso Not clicked.IsEmpty Then
            hWnd = Zenvitor.ScreenCapturing.Win32.WindowFromPoint(clicked)
            Dim r As New Zenvitor.ScreenCapturing.Win32.Rect
            If hWnd = IntPtr.Zero OrElse Not Zenvitor.ScreenCapturing.Win32.GetWindowRect(hWnd, r) Then
                hWnd = IntPtr.Zero
                Return Rectangle.Empty
            End If
            result = Rectangle.Intersect(Rectangle.FromLTRB(r.left, r.top, r.right, r.bottom), bounds)
            Zenvitor.ScreenCapturing.WindowHighlighter.Highlight(hWnd)
            Using preview As New frmPrevewSelectedWindow(shot.Clone(result, shot.PixelFormat))
                AddHandler preview.PictureBox1.Click, Sub() preview.Close()
                preview.ShowDialog(Me)
            End Using
            Zenvitor.ScreenCapturing.WindowHighlighter.Refresh(hWnd)
        End If
        Return result
    End Function

End Class
