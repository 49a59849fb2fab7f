' Drives an audio capture form around a CoreAudio object and the AudioSoundRecorder1 component.
' Form1_Load initializes the recorder, creates the CoreAudio object with logging enabled, writes
' version and device details to the text box, and fills the playback and recording combo boxes.
' Button1_Click creates the VU meter bars the first time it runs, sets progressive WAV recording,
' starts the CoreAudio object for the chosen source and then starts the recorder on a device ID
' taken from it. VU meter events feed the bars, and closing the form stops the CoreAudio object.
' Form1_Load must run before the click and closing handlers, because only it assigns the CoreAudio
' object.
Imports EvneTia.EvneTia

Public Class Form1

#Region " Common methods "
    Private Sub Debug(ByVal content As String)
        RichTextBox1.AppendText(content & vbCrLf)
    End Sub
#End Region

    ''' <summary>
    ''' Assigned only in Form1_Load; Button1_Click and Form1_Closing both use it.
    ''' </summary>
    Private aca As CoreAudio

    Private Sub Form1_Closing(sender As Object, e As EventArgs) Handles Me.FormClosing
        'Stops CoreAudio system.
        aca.Stop()
    End Sub

    ''' <summary>
    ''' The recorder is initialized before it is passed to the CoreAudio constructor, and the combo
    ''' boxes are filled only after that object exists.
    ''' </summary>
    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        'Initialize Recording System.
        AudioSoundRecorder1.InitRecordingSystem()

        'Create EvneTia.CoreAudio object.
        aca = New CoreAudio(AudioSoundRecorder1, "c:\log.txt", True) 'True => Log will be created.

        'Test the code.
        Debug("ProductVersion: " & AudioSoundRecorder1.ProductVersion)
        ' Debug appends each message as a new line of RichTextBox1.
        Debug("EngineVersion: " & AudioSoundRecorder1.GetEngineVersion())
        Debug("#############################################")
        Debug(aca.PlaybackDevice.ToString())
        Debug("#############################################")
        Debug(aca.RecordingDevice.ToString())

        'Load Playback device.
        Dim playbackIndex As Integer = 0
        With cmbPlaybackDevice
            For Each anydevice As PlaybackDeviceInfo In aca.PlaybackDevice.Devices
                ' Zenvitor devices are left out, and the index only counts devices actually added,
                ' so it stays equal to the item's position in the combo box.
                If anydevice.DeviceType <> DeviceType.Playback_ZenvitorDevice Then
                    .Items.Add(anydevice)
                    ' When more than one default speaker exists, the last one added stays
                    ' selected; for [Zenvitor, Speakers, SpeakersDefault], index 1 is selected.
                    If anydevice.DeviceType = DeviceType.Playback_SpeakersDefault Then
                        .SelectedIndex = playbackIndex
                    End If
                    playbackIndex += 1
                End If
            Next
        End With

        'Load Recording device.
        Dim recordingIndex As Integer = 0
        With cmbRecordingDevice
            For Each anydevice As RecordingDeviceInfo In aca.RecordingDevice.Devices
                If anydevice.DeviceType <> DeviceType.Recording_ZenvitorDevice Then
                    .Items.Add(anydevice)
                    ' The preselection here is chosen by input channel type rather than by
                    ' DeviceType, and the last microphone-channel entry wins.
                    If anydevice.ChannelType = AudioSoundRecorder.enumInputChannelTypes.InputChannelMicrophone Then
                        .SelectedIndex = recordingIndex
                    End If
                    recordingIndex += 1
                End If
            Next
        End With

    End Sub

    'When received volume information, this event will be fired.
    Private Sub audioSoundRecorder1_VUMeterValueChange(ByVal sender As Object, ByVal e As AudioSoundRecorder.VUMeterValueChangeEventArgs) Handles AudioSoundRecorder1.VUMeterValueChange
        ' The bars were given a range of 0 to 32767 in CreateVuMeter, and the peak values are
        ' passed to them unscaled.
        AudioSoundRecorder1.GraphicBarsManager.SetValue(m_hWndVuMeterLeft, e.nPeakLeft)
        AudioSoundRecorder1.GraphicBarsManager.SetValue(m_hWndVuMeterRight, e.nPeakRight)
    End Sub

    'Create VU Meter.
    Private m_hWndVuMeterLeft As System.IntPtr
    ''' <summary>
    ''' Both handles stay zero until the first Button1 click, and zero means that bar has not been
    ''' created.
    ''' </summary>
    Private m_hWndVuMeterRight As System.IntPtr
    ''' <summary>
    ''' The label supplies only the position and size of a horizontal bar drawn inside GroupBox1.
    ''' </summary>
    Private Function CreateVuMeter(ByVal ctrlPosition As Label) As IntPtr
        AudioSoundRecorder1.DisplayVUMeter.Create(CType(0, IntPtr))
        Dim ptr As IntPtr = 0
        ptr = AudioSoundRecorder1.GraphicBarsManager.Create(GroupBox1.Handle, ctrlPosition.Left, ctrlPosition.Top, ctrlPosition.Width, ctrlPosition.Height)
        AudioSoundRecorder1.GraphicBarsManager.SetRange(ptr, 0, 32767)
        Dim graphicSettings As New AudioSoundRecorder.GRAPHIC_BAR_SETTINGS()
        ' The current settings are read first so that only the four fields set below change and
        ' every other setting is kept.
        AudioSoundRecorder1.GraphicBarsManager.GetGraphicalSettings(ptr, graphicSettings)
        graphicSettings.bAutomaticDrop = True
        graphicSettings.bSmoothing = False
        graphicSettings.bAppearance3d = False
        graphicSettings.nOrientation = AudioSoundRecorder.enumGraphicBarOrientations.BarHorizontal
        AudioSoundRecorder1.GraphicBarsManager.SetGraphicalSettings(ptr, graphicSettings)
        Return ptr
    End Function

    'Display VuMeter.
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles Button1.Click
        With AudioSoundRecorder1
            'Create VU Meter
            If m_hWndVuMeterLeft = IntPtr.Zero Then m_hWndVuMeterLeft = CreateVuMeter(Me.labelVuMeterLeft)
            If m_hWndVuMeterRight = IntPtr.Zero Then m_hWndVuMeterRight = CreateVuMeter(Me.labelVuMeterRight)

            .SetRecordingMode(AudioSoundRecorder.enumRecordingModes.Progressive)
            .EncodeFormatForRecording = AudioSoundRecorder.enumEncodingFormats.WAV

            ' If neither box is checked, no branch runs, nothing starts and errcd stays 0, so no
            ' message is written.
            Dim errcd As AudioSoundRecorder.enumErrorCodes = 0
            If cbRecordFromMicrophone.Checked = True And cbRecordFromSystemSound.Checked = False Then       'Record from Microphone
                aca.Start(RecordFrom.DeviceSound)
                errcd = .StartFromDirectSoundDevice(aca.RecordingDevice.MicrophoneID, aca.RecordingDevice.MicrophoneChannelID, "")
            End If
            If cbRecordFromMicrophone.Checked = False And cbRecordFromSystemSound.Checked = True Then       'Record from Playback
                aca.Start(RecordFrom.SystemSound)
                ' System sound is captured through the virtual recording device IDs that aca
                ' exposes, after aca.Start.
                errcd = .StartFromDirectSoundDevice(aca.RecordingDevice.VirtualRecordingDevice_ID, aca.RecordingDevice.VirtualRecordingDevice_Channel_ID, "")
            End If
            If cbRecordFromMicrophone.Checked = True And cbRecordFromSystemSound.Checked = True Then        'Record from Playback and Microphone.
                aca.Start(RecordFrom.BothSystemAndDevice)
                ' This uses the same virtual device as the system-only case, and only the
                ' RecordFrom value given to aca.Start differs.
                errcd = .StartFromDirectSoundDevice(aca.RecordingDevice.VirtualRecordingDevice_ID, aca.RecordingDevice.VirtualRecordingDevice_Channel_ID, "")
            End If
            If errcd <> 0 Then
                Debug("Recording could not be started: " & errcd.ToString())
            End If
        End With
    End Sub

    Private Sub cbRecordFromMicrophone_CheckedChanged(ByVal sender As System.Object, ByVal e As EventArgs) Handles cbRecordFromMicrophone.CheckedChanged
        cmbRecordingDevice.Enabled = cbRecordFromMicrophone.Checked
    End Sub

    Private Sub cbRecordFromSystemSound_CheckedChanged(ByVal sender As System.Object, ByVal e As EventArgs) Handles cbRecordFromSystemSound.CheckedChanged
        cmbPlaybackDevice.Enabled = cbRecordFromSystemSound.Checked
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ' CType yields Nothing when no playback device is selected.
        Dim devinfo As PlaybackDeviceInfo = CType(cmbPlaybackDevice.SelectedItem, PlaybackDeviceInfo)
    End Sub
End Class
