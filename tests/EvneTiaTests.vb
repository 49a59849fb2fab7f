Imports EvneTia.EvneTia

''' <summary>The EvneTia test window and the CoreAudio routing it drives.</summary>
Public Class EvneTiaTests
    Implements IDisposable

    Private ReadOnly form As New EvneTia.Form1
    Private ReadOnly repeaterLog As String = IO.Path.GetTempFileName()

    Public Sub New()
        Environment.SetEnvironmentVariable("ZV_REPEATER_LOG", repeaterLog)
        Environment.SetEnvironmentVariable("ZV_FAKE_ERROR_DIALOG", Nothing)
        Environment.SetEnvironmentVariable("ASR_DEVICES", Nothing)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If Not form.IsDisposed Then form.Close()
        CoreAudio.AudioRepeater.killProcess()
    End Sub

    ' The number of repeaters running, once a killed one has left the process list.
    Private Shared Function Repeaters(ByVal expected As Integer) As Integer
        Dim deadline As Date = Now.AddSeconds(5)
        While Process.GetProcessesByName("ZenvitorAudioRepeater.dll").Length <> expected AndAlso Now < deadline
            Threading.Thread.Sleep(50)
        End While
        Return Process.GetProcessesByName("ZenvitorAudioRepeater.dll").Length
    End Function

    Private Shared Function DevicesFile(ParamArray lines As String()) As String
        Dim file As String = IO.Path.GetTempFileName()
        IO.File.WriteAllLines(file, lines)
        Environment.SetEnvironmentVariable("ASR_DEVICES", file)
        Return file
    End Function

    <Fact>
    Public Sub Load_ListsDevicesAndPreselectsSpeakersAndMicrophone()
        form.Show()
        Assert.Equal({"Speakers (Realtek High Definition Audio)"}, form.cmbPlaybackDevice.Items.Cast(Of Object).Select(Function(i) i.ToString()))
        Assert.Equal(0, form.cmbPlaybackDevice.SelectedIndex)
        Assert.Equal(1, form.cmbRecordingDevice.Items.Count)
        Assert.Equal(0, form.cmbRecordingDevice.SelectedIndex)
        Assert.Contains("VirtualPlaybackDevice_Name: Line 1 (Zenvitor_AudioDevice)", form.RichTextBox1.Text)
    End Sub

    <Fact>
    Public Sub Checkboxes_EnableTheirDeviceLists()
        form.Show()
        Assert.False(form.cmbRecordingDevice.Enabled)
        form.cbRecordFromMicrophone.Checked = True
        Assert.True(form.cmbRecordingDevice.Enabled)
        Assert.False(form.cmbPlaybackDevice.Enabled)
        form.cbRecordFromSystemSound.Checked = True
        Assert.True(form.cmbPlaybackDevice.Enabled)
        form.cbRecordFromMicrophone.Checked = False
        Assert.False(form.cmbRecordingDevice.Enabled)
    End Sub

    <Fact>
    Public Sub TestBoth_SwitchesToVirtualDevice_StartsTwoRepeaters_MovesMeters_CloseRestores()
        form.Show()
        form.cbRecordFromMicrophone.Checked = True
        form.cbRecordFromSystemSound.Checked = True
        form.Button1.PerformClick()
        Dim asr = form.AudioSoundRecorder1
        Assert.Equal(2, Repeaters(2))
        Assert.Equal("Role_Multimedia:1", asr.CoreAudioDevices.DefaultSetCalls.Last())
        Dim log As String = IO.File.ReadAllText(repeaterLog)
        Assert.Contains("/Input:Zenvitor_AudioDevice (Zenvitor_ /Output:Speakers (Realtek High Definiti /", log)
        Assert.Contains("/Output:Line 1 (Zenvitor_AudioDevice) /SamplingRate:44100", log)

        Dim bars = form.GroupBox1.Controls.Cast(Of Control).Where(Function(c) c.GetType().Name = "Bar").ToList()
        Assert.Equal(2, bars.Count)
        Dim deadline As Date = Now.AddSeconds(10)
        While asr.GraphicBarsManager.GetValue(bars(0).Handle) = 0 AndAlso Now < deadline
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        End While
        Assert.True(asr.GraphicBarsManager.GetValue(bars(0).Handle) > 0)

        form.Close()
        Assert.Equal(0, Repeaters(0))
        Assert.Equal("Role_Multimedia:0", asr.CoreAudioDevices.DefaultSetCalls.Last())
        asr.Stop()
    End Sub

    <Fact>
    Public Sub TestMicrophone_KeepsRealSpeakersAndRunsNoRepeater()
        form.Show()
        form.cbRecordFromMicrophone.Checked = True
        form.Button1.PerformClick()
        Assert.Equal(0, Repeaters(0))
        Assert.DoesNotContain("Role_Multimedia:1", form.AudioSoundRecorder1.CoreAudioDevices.DefaultSetCalls)
        form.AudioSoundRecorder1.Stop()
    End Sub

    <Fact>
    Public Sub SystemSound_RestartsRepeaterOnlyWhenArgumentsChange()
        form.Show()
        Dim aca As New CoreAudio(form.AudioSoundRecorder1)
        Assert.True(aca.Start(RecordFrom.SystemSound))
        Dim first As Integer = Process.GetProcessesByName("ZenvitorAudioRepeater.dll")(0).Id
        Assert.True(aca.Start(RecordFrom.SystemSound))
        Assert.Equal(first, Process.GetProcessesByName("ZenvitorAudioRepeater.dll")(0).Id)
        aca.AudioRepeaterArgs.BufferMs = 500
        Assert.True(aca.Start(RecordFrom.SystemSound))
        Assert.Equal(1, Repeaters(1))
        Assert.NotEqual(first, Process.GetProcessesByName("ZenvitorAudioRepeater.dll")(0).Id)
        Assert.True(aca.Start(RecordFrom.DeviceSound))
        Assert.Equal(0, Repeaters(0))
    End Sub

    <Fact>
    Public Sub RepeaterErrorDialog_FailsStart_KillsRepeaters_RestoresSpeakers()
        form.Show()
        Dim aca As New CoreAudio(form.AudioSoundRecorder1)
        Environment.SetEnvironmentVariable("ZV_FAKE_ERROR_DIALOG", "Invalid input device")
        Assert.False(aca.Start(RecordFrom.SystemSound))
        Assert.Equal("Invalid input device", CoreAudio.AudioRepeater.LastError)
        Assert.Equal(0, Repeaters(0))
        Assert.Equal("Role_Multimedia:0", form.AudioSoundRecorder1.CoreAudioDevices.DefaultSetCalls.Last())
        Environment.SetEnvironmentVariable("ZV_FAKE_ERROR_DIALOG", Nothing)
    End Sub

    <Fact>
    Public Sub ARecordingDeviceNamedWithoutParentheses_LeavesTheOthersListed()
        DevicesFile("render|Speakers (Realtek High Definition Audio)|Speakers|Realtek High Definition Audio",
                    "render|Line 1 (Zenvitor_AudioDevice)|Line 1|Zenvitor_AudioDevice",
                    "input|Webcam Microphone|Microphone|InputChannelType_Microphone",
                    "input|Zenvitor_AudioDevice (Zenvitor_AudioDevice)|Line 1|InputChannelType_VirtualAudioCable")
        Dim asr As New AudioSoundRecorder.AudioSoundRecorder
        asr.InitRecordingSystem()
        Dim aca As New CoreAudio(asr)
        Assert.True(aca.RecordingDevice.HasMicrophone)
        Assert.Equal(1, aca.RecordingDevice.VirtualRecordingDevice_ID)
    End Sub

    <Fact>
    Public Sub OnlyTheFirstVirtualPairCounts_AndVirtualDefaultFallsBackToFirstRealDevice()
        DevicesFile("render|Line 2 (Zenvitor_AudioDevice B)|Line 2|Zenvitor_AudioDevice B",
                    "render|Headphones (USB)|Headphones|USB",
                    "render|Line 1 (Zenvitor_AudioDevice)|Line 1|Zenvitor_AudioDevice",
                    "input|Zenvitor_AudioDevice (Zenvitor_AudioDevice)|Line 1|InputChannelType_VirtualAudioCable",
                    "input|Zenvitor_AudioDevice B (Zenvitor_AudioDevice B)|Line 2|InputChannelType_VirtualAudioCable")
        Dim asr As New AudioSoundRecorder.AudioSoundRecorder
        asr.InitRecordingSystem()
        ' The virtual device is the current default: no real default is known.
        Dim aca As New CoreAudio(asr)
        Assert.Equal("Line 1 (Zenvitor_AudioDevice)", aca.PlaybackDevice.VirtualPlaybackDevice_Name)
        Assert.Equal(0, aca.RecordingDevice.VirtualRecordingDevice_ID)
        Assert.Equal("Headphones (USB)", aca.PlaybackDevice.DefaultPlaybackDevice_Name)
        Assert.Equal(1, aca.PlaybackDevice.DefaultPlaybackDevice_ID)
        Assert.False(aca.RecordingDevice.HasMicrophone)
    End Sub

End Class
