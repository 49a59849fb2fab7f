Imports VideoDownloadCapture

''' <summary>The Options dialog: each group's round trip through it, and the checks it makes.</summary>
Public Class OptionsTests
    Implements IDisposable

    Private Const Flags As Reflection.BindingFlags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
    Private ReadOnly frm As frmOptions

    Public Sub New()
        Config.UserAppDataPath = IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName())
        Config.ConfirmBeforeExiting = False
        Dim recorder As New AudioSoundRecorder.AudioSoundRecorder()
        recorder.InitRecordingSystem()
        Func.ACA = New EvneTia.EvneTia.CoreAudio(recorder)
        frm = New frmOptions()
        frm.Show()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If Not frm.IsDisposed Then frm.Close()
    End Sub

    ''' <summary>Runs one of the dialog's handlers, as its control would.</summary>
    Private Sub Click(ByVal handler As String)
        GetType(frmOptions).GetMethod(handler, Flags).Invoke(frm, {frm, EventArgs.Empty})
    End Sub

    ''' <summary>Closes the first modal window of the given type that opens while action runs; returns whether one opened.</summary>
    Private Function ClosesModal(ByVal typeName As String, ByVal action As Action) As Boolean
        Dim seen As Boolean = False
        Dim t As New Timer With {.Interval = 300}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms
                                   If f.GetType().Name = typeName Then seen = True : f.Close() : Exit For
                               Next
                           End Sub
        t.Start()
        action()
        t.Stop()
        Return seen
    End Function

    <Fact>
    Public Sub General_LoadsConfig_OkSavesChanges_CancelKeepsConfig()
        Dim before = Config.DownloadMaxCount
        Assert.Equal(Config.DownloadPath, frm.txtDownloadPath.Text)
        frm.txtDownloadPath.Text = "/tmp/elsewhere"
        frm.nudMaxDownloads.Value = If(before = 7, 8, 7)
        frm.cb_DownloadDisableAdult.Checked = True
        frm.cbRecordExcludeFileType.Checked = True
        Click("btnCancel_MyClick")
        Assert.NotEqual("/tmp/elsewhere", Config.DownloadPath)
        Assert.Equal(before, Config.DownloadMaxCount)

        Dim again As New frmOptions()
        again.Show()
        Assert.False(again.txtExcludeType.Enabled)
        again.txtDownloadPath.Text = "/tmp/elsewhere"
        again.nudMaxDownloads.Value = 7
        again.cb_DownloadDisableAdult.Checked = True
        GetType(frmOptions).GetMethod("btnOK_MyClick", Flags).Invoke(again, {again, EventArgs.Empty})
        Config.DownloadPath = "x" : Config.DownloadMaxCount = 1 : Config.DownloadDisableAdultWebsites = False
        Config.Load()
        Assert.Equal("/tmp/elsewhere", Config.DownloadPath)
        Assert.Equal(7, Config.DownloadMaxCount)
        Assert.True(Config.DownloadDisableAdultWebsites)
    End Sub

    <Fact>
    Public Sub ScreenRecording_FormatsAndAudioOptionsReachConfig()
        frm.cmbAudioCodecs.SelectedItem = "PCM"
        frm.cbVideoFPS.Text = "25"
        frm.cbFilter.Checked = True
        frm.cbSplit.Checked = True
        frm.cbSilent.Checked = True
        Assert.False(frm.cbSplit.Checked)
        Click("btnOK_MyClick")
        Assert.Equal("PCM", Config.Recording_AudioCodec)
        Assert.Equal(25D, Config.Recording_VideoFPS)
        Assert.True(Config.Recording_AudioFilterEnable)
        Assert.True(Config.Recording_SkipSilence)
    End Sub

    <Fact>
    Public Sub Devices_ListTheStandInsDevices_TestsCaptureWithMovingMeters()
        frm.TabControl1.SelectedTab = frm.TabPageScreenRecording
        Assert.Equal("Speakers (Realtek High Definition Audio)", frm.cmbPlaybackDevice.SelectedItem.ToString())
        Assert.IsType(Of AudioSourceItemRecordingDevice)(frm.cmbRecordingDevice.SelectedItem)
        Assert.Equal(1, frm.cmbRecordingDevice.Items.Count)
        frm.nudAudioRepeater_TotalBuffer.Value = 500
        frm.cbAudioRepeater_Priority.SelectedIndex = 2
        For Each button In {"btnTestSystemSound", "btnTestDeviceSound"}
            Click(button & "_Click")
            Dim meter = CType(GetType(frmOptions).GetField("m_hWndVuMeterLeft", Flags).GetValue(frm), IntPtr)
            Dim until = Now.AddSeconds(5)
            While frm.asr.GraphicBarsManager.GetValue(meter) = 0 AndAlso Now < until
                Application.DoEvents()
            End While
            Assert.True(frm.asr.GraphicBarsManager.GetValue(meter) > 0, button)
            Click(button & "_Click")
            Assert.Equal(0, frm.asr.GraphicBarsManager.GetValue(meter))
        Next
        Assert.Equal(500, Func.ACA.AudioRepeaterArgs.BufferMs)
        Assert.Equal(EvneTia.EvneTia.AudioRepeaterArgs.Priority.Realtime, Func.ACA.AudioRepeaterArgs.PriorityLevel)
    End Sub

    <Fact>
    Public Sub Hotkeys_ChangedKeyIsSavedAndTheMainWindowActsOnIt()
        frm.hotkeyBossCtrl.Checked = False
        frm.cmbHotkeyBoss.SelectedItem = "F11"
        Click("btnOK_MyClick")
        Assert.Equal("F11", Config.HotkeyBoss)
        Assert.True(frm.needRegisterHotkeys)
        Assert.Equal(Keys.Control Or Keys.Alt Or Keys.F7, frmOptions.ParseHotkey("Ctrl+Alt+F7"))

        Dim main As New frmMain()
        main.Show()
        main.RegisterHotkeys()
        Dim pressed As String = Nothing
        AddHandler main.HotkeyPressed, Sub(action) pressed = action
        Dim m = Message.Create(main.Handle, &H100, New IntPtr(CInt(Keys.F7)), IntPtr.Zero)
        Assert.True(CBool(GetType(frmMain).GetMethod("PreFilterMessage", Flags).Invoke(main, {m})))
        Assert.Equal("Stop", pressed)
        Application.RemoveMessageFilter(main)
        main.Close()
    End Sub

    <Fact>
    Public Sub BossKey_SecondPressShowsTheWindowAgain()
        Config.HotkeyBoss = "F9"
        Dim main As New frmMain()
        main.Show()
        main.RegisterHotkeys()
        Dim seen As New List(Of Boolean)
        AddHandler main.VisibleChanged, Sub() seen.Add(main.Visible)
        Dim m = Message.Create(main.Handle, &H100, New IntPtr(CInt(Keys.F9)), IntPtr.Zero)
        For Each press In {1, 2}
            GetType(frmMain).GetMethod("PreFilterMessage", Flags).Invoke(main, {m})
        Next
        Assert.Equal({False, True}, seen)
        Application.RemoveMessageFilter(main)
        main.Close()
    End Sub

    <Fact>
    Public Sub Accounts_AreSavedThroughGarvoViaAccounts()
        frm.accountVimeo.UserName = "alice"
        frm.accountVimeo.Viewpassword = "view"
        Click("btnOK_MyClick")
        GarvoVia.ZenvitorAccounts.Vimeo = Nothing
        GarvoVia.ZenvitorAccounts.LoadAccounts()
        Assert.Equal("alice", GarvoVia.ZenvitorAccounts.Vimeo.UserName)
        Assert.Equal("view", GarvoVia.ZenvitorAccounts.Vimeo.ViewPassword)
    End Sub

    <Fact>
    Public Sub Checks_RefuseABadNumberAndTwoSameHotkeys_CursorLinkOpensItsDialog()
        frm.cbVideoBitrate.Text = "fast"
        Assert.True(ClosesModal("MessageBoxForm", Sub() Click("btnOK_MyClick")))
        Assert.Equal(15000, Config.Recording_VideoBitrate)
        frm.cbVideoBitrate.Text = "15000"
        frm.cmbHotkeyStart.SelectedItem = "F7"
        Assert.True(ClosesModal("MessageBoxForm", Sub() Click("btnOK_MyClick")))
        Assert.Equal("F6", Config.HotkeyStart)
        Assert.False(frm.IsDisposed)

        Assert.True(frm.llMoreCursorSettings.Enabled)
        Assert.True(ClosesModal("frmOptions_Cursor", Sub() GetType(frmOptions).GetMethod("llMoreCursorSettings_LinkClicked", Flags).Invoke(frm, {frm, Nothing})))
    End Sub

End Class
