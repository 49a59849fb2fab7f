' Discovers audio devices through the shared AudioSoundRecorder instance, pairs a virtual
' recording channel with a virtual playback device whose sound card names contain
' ZenvitorAudioDevice, and switches the default playback device between that virtual device and
' the real speakers. The CoreAudio constructor sets the shared isXP flag and ASR reference first,
' because the Playback and Recording constructors and every DefaultDevice and AudioRepeater method
' read them. It then builds Playback and Recording and copies the matched pair into their Virtual*
' fields. Start redirects the default output according to RecordFrom, then launches one or two
' repeater processes whose command lines are built from AudioRepeaterArgs and those device names,
' and restores the real speakers if either step fails. Stop restores the real default and kills
' every repeater process.
Imports EvneTia.EvneTia
Imports AudioSoundRecorder

Namespace EvneTia
    ''' <summary>
    ''' Owns the discovered Playback and Recording state and drives the switch between real and
    ''' virtual output; the nested classes do the enumeration, the default-device changes and the
    ''' repeater processes.
    ''' </summary>
    Public Class CoreAudio

        ''' <summary>
        ''' Process name passed to GetProcessesByName when AudioRepeater counts or kills running
        ''' repeaters; the Shell command lines in AudioRepeater.Start spell the same file name out
        ''' literally.
        ''' </summary>
        Public Const ZenvitorAudioRepeater As String = "ZenvitorAudioRepeater.dll"
        ''' <summary>
        ''' Substring matched with Contains against sound card and device names to tell the virtual
        ''' device from real hardware; on the legacy path it is also written as the registry
        ''' Playback value when output is switched to the virtual device.
        ''' </summary>
        Public Const ZenvitorAudioDevice As String = "Zenvitor_AudioDevice"

        Public ReadOnly Property Version As String
            Get
                Return "20130109"
            End Get
        End Property


        ''' <summary>
        ''' Shared, so the value written by the most recently constructed CoreAudio applies to every
        ''' instance and to all nested classes, which branch on it for the legacy or the
        ''' CoreAudioDevices path.
        ''' </summary>
        Public Shared Property isXP As Boolean = False
        ''' <summary>
        ''' Filled by the constructor; Start and Stop pass it to DefaultDevice and AudioRepeater,
        ''' which read its IDs and names.
        ''' </summary>
        Public Property PlaybackDevice As Playback = Nothing
        Public Property RecordingDevice As Recording = Nothing
        ''' <summary>
        ''' Created with its defaults in the constructor; callers may change its members before
        ''' Start, which turns them into repeater command-line switches.
        ''' </summary>
        Public Property AudioRepeaterArgs As AudioRepeaterArgs = Nothing
        ''' <summary>
        ''' Shared library handle that every nested class calls through; it must be assigned before
        ''' Playback or Recording is constructed, since their constructors enumerate devices with it
        ''' at once.
        ''' </summary>
        Public Shared Property ASR As AudioSoundRecorder.AudioSoundRecorder = Nothing

        ''' <summary>
        ''' The order of steps here matters: the OS flag, the log file and ASR must all be set
        ''' before the device classes are built, and the pairing loop needs both device lists to
        ''' exist.
        ''' </summary>
        Public Sub New(ByVal AudioSoundRecorder As AudioSoundRecorder.AudioSoundRecorder, Optional ByVal LogFile As String = "", Optional Debug As Boolean = False)

            ' A major version below 6 selects the legacy path: waveform-device enumeration and the
            ' Sound Mapper registry key instead of the CoreAudioDevices calls.
            If Environment.OSVersion.Version.Major < 6 Then ' xp
                isXP = True
            Else
                isXP = False
            End If

            ' The log file is assigned before the first Log call so that every following entry,
            ' including errors from the device constructors, goes to it.
            Tools.fileLog = LogFile
            Tools.Log("===============================================================")
            Tools.Log("New EvneTia")
            Tools.Log("Operating system: " & Tools.GetOSDisplayString())

            ' Stored in the shared property rather than passed on, because Playback, Recording,
            ' DefaultDevice and AudioRepeater all reach the library only through ASR.
            ASR = AudioSoundRecorder

            Me.AudioRepeaterArgs = New AudioRepeaterArgs

            ' Playback is built first; its constructor also asks DefaultDevice for the current
            ' default name, which on the CoreAudio path re-runs the device enumeration.
            PlaybackDevice = New Playback
            RecordingDevice = New Recording

            ' Set RecordingDevice.VirtualRecordingDevice_Channel
            If RecordingDevice.Devices IsNot Nothing AndAlso PlaybackDevice.Devices IsNot Nothing Then
                ' Takes the first recording/playback pair that sits on the same Zenvitor card
                ' and whose recording channel is a virtual audio cable. Both loops stop at
                ' that match, so later pairs are ignored.
                For Each RD In RecordingDevice.Devices
                    ' Every playback device is tested against the current recording channel, so
                    ' with R recording channels and P playback devices up to R times P pairs are
                    ' checked before a match.
                    For Each PD In PlaybackDevice.Devices
                        ' Example: a recording channel on card "Zenvitor_AudioDevice 1" of type
                        ' VirtualAudioCable and a playback device whose SoundCard is the same
                        ' "Zenvitor_AudioDevice 1" match; a playback device on
                        ' "Zenvitor_AudioDevice 2" is skipped because the card strings must be
                        ' equal.
                        If RD.SoundCard.Contains(ZenvitorAudioDevice) AndAlso
                            PD.SoundCard.Contains(ZenvitorAudioDevice) AndAlso
                            RD.SoundCard = PD.SoundCard AndAlso
                            RD.ChannelType = enumInputChannelTypes.InputChannelType_VirtualAudioCable Then
                            ' HasVirtualPlaybackDevice starts False and is set only here, so it
                            ' doubles as the found flag that ends both loops.
                            If PlaybackDevice.HasVirtualPlaybackDevice = False Then
                                PlaybackDevice.VirtualPlaybackDevice_Name = PD.FullName
                                PlaybackDevice.VirtualPlaybackDevice_ID = PD.ID
                                PlaybackDevice.HasVirtualPlaybackDevice = True

                                ' The recording side keeps both the device index and the channel
                                ' index, since one recording device may contribute several
                                ' channels to Recording.Devices.
                                RecordingDevice.VirtualRecordingDevice_ID = RD.ID
                                RecordingDevice.VirtualRecordingDevice_Name = RD.FullName
                                RecordingDevice.VirtualRecordingDevice_Channel_ID = RD.ChannelID
                                RecordingDevice.VirtualRecordingDevice_Channel_Name = RD.ChannelName
                                Exit For
                            End If
                        End If
                    Next
                    ' Without this check the outer loop would go on to the next recording channel;
                    ' the flag makes the first match final.
                    If PlaybackDevice.HasVirtualPlaybackDevice Then
                        Exit For
                    End If
                Next
            End If

            ' Each ToString returns an empty string when no devices were enumerated, so in that
            ' case only the separator lines reach the log.
            Tools.Log(PlaybackDevice.ToString())
            Tools.Log(RecordingDevice.ToString())
            Tools.Log("===============================================================")
        End Sub



        ''' <summary>
        ''' Enumerates output devices and records which one is the real default and which is the
        ''' virtual device; the constructor relies on the shared ASR and isXP already being set.
        ''' </summary>
        Public Class Playback

            ''' <summary>
            ''' Grown one element per enumerated device, so position i holds device index i; it
            ''' stays Nothing when no device is found or an exception occurs before the first one.
            ''' </summary>
            Public Property Devices() As PlaybackDeviceInfo()

            ''' <summary>
            ''' -1 means no real default was identified; toRealPlaybackDevice passes this value to
            ''' DefaultSet unchanged on the CoreAudio path.
            ''' </summary>
            Public Property DefaultPlaybackDevice_ID As Integer = -1
            Public Property DefaultPlaybackDevice_Name As String = ""

            ''' <summary>
            ''' Stays -1 and the name stays empty unless the CoreAudio constructor finds a matching
            ''' recording/playback pair.
            ''' </summary>
            Public Property VirtualPlaybackDevice_ID As Integer = -1
            Public Property VirtualPlaybackDevice_Name As String = ""

            ''' <summary>
            ''' True as soon as any device whose SoundCard lacks ZenvitorAudioDevice is seen;
            ''' virtual devices never set it.
            ''' </summary>
            Public Property HasPlaybackDevice As Boolean = False
            Public Property HasVirtualPlaybackDevice As Boolean = False

            ''' <summary>
            ''' Fills Devices, tags the virtual device and the real default, and on the CoreAudio
            ''' path raises the virtual device to full volume.
            ''' </summary>
            Public Sub New()
                Try
                    ' getDefaultPlaybackDevice returns an empty string when the current default is
                    ' the virtual device or the lookup fails, so the loops below then fall back to
                    ' the first real device.
                    Me.DefaultPlaybackDevice_Name = DefaultDevice.getDefaultPlaybackDevice()

                    If isXP Then
                        ' On the legacy path each output device has only one description string,
                        ' so it is reused for FullName, Description and SoundCard.
                        Dim PlaybackCount As Integer = ASR.GetOutputDevicesCount
                        If (PlaybackCount > 0) Then
                            For i As Integer = 0 To PlaybackCount - 1
                                ' ReDim Preserve keeps the entries already filled while adding one
                                ' slot for index i.
                                ReDim Preserve Me.Devices(i)
                                Me.Devices(i) = New PlaybackDeviceInfo

                                With Me.Devices(i)
                                    .ID = i
                                    .FullName = Tools.TrimByByte(ASR.GetOutputDeviceDesc(i))
                                    .Description = .FullName
                                    .SoundCard = .FullName

                                    ' The virtual device is tagged but excluded from the default
                                    ' selection, so a real speaker is always chosen as the restore
                                    ' target when one exists.
                                    If .SoundCard.Contains(ZenvitorAudioDevice) Then
                                        .DeviceType = DeviceType.Playback_ZenvitorDevice
                                    Else
                                        Me.HasPlaybackDevice = True
                                        ' Example: with default name "Speakers" and devices
                                        ' "Headphones" then "Speakers", the first gets no default
                                        ' tag and the second sets DefaultPlaybackDevice_ID to 1
                                        ' and is tagged SpeakersDefault.
                                        If Me.DefaultPlaybackDevice_Name <> "" Then
                                            If .FullName = Me.DefaultPlaybackDevice_Name Then
                                                Me.DefaultPlaybackDevice_ID = i
                                                .DeviceType = DeviceType.Playback_SpeakersDefault
                                            End If
                                        Else
                                            ' With no known default name, the first real device
                                            ' becomes the default, and since the name is now
                                            ' filled, later devices fall into the name comparison
                                            ' above instead.
                                            Me.DefaultPlaybackDevice_Name = .FullName
                                            Me.DefaultPlaybackDevice_ID = i
                                            .DeviceType = DeviceType.Playback_SpeakersDefault
                                        End If
                                    End If
                                End With

                            Next
                        Else
                            ' Devices stays Nothing in this branch, so ToString returns an empty
                            ' string.
                            Me.HasPlaybackDevice = False
                        End If
                    Else
                        ' win7+
                        Dim cntPlayback As Integer = 0
                        ' Enum must run before CountGet and DescGet so that they work on the list
                        ' of active devices; the returned code is not checked.
                        Dim result_Playback As enumErrorCodes = ASR.CoreAudioDevices.Enum(enumCoreAudioDeviceStates.DeviceState_Active)
                        ASR.CoreAudioDevices.CountGet(enumCoreAudioDataFlows.DataFlow_Render, cntPlayback)
                        If (cntPlayback > 0) Then
                            For i As Integer = 0 To cntPlayback - 1
                                ReDim Preserve Me.Devices(i)
                                Me.Devices(i) = New PlaybackDeviceInfo

                                With Me.Devices(i)
                                    .ID = i
                                    ' Only FullName passes through TrimByByte; Description and
                                    ' SoundCard are stored as DescGet returns them.
                                    .FullName = Tools.TrimByByte(ASR.CoreAudioDevices.DescGet(enumCoreAudioDataFlows.DataFlow_Render, i, enumCoreAudioDeviceNames.DeviceName_Friendly))
                                    .Description = ASR.CoreAudioDevices.DescGet(enumCoreAudioDataFlows.DataFlow_Render, i, enumCoreAudioDeviceNames.DeviceName_Description)
                                    .SoundCard = ASR.CoreAudioDevices.DescGet(enumCoreAudioDataFlows.DataFlow_Render, i, enumCoreAudioDeviceNames.DeviceName_SoundcardFriendly)

                                    If .SoundCard.Contains(ZenvitorAudioDevice) Then
                                        .DeviceType = DeviceType.Playback_ZenvitorDevice
                                        ' The virtual output is set to 100 on the linear scale so
                                        ' that sound routed through it is passed on at full level.
                                        ASR.CoreAudioDevices.MasterVolumeSet(enumCoreAudioDataFlows.DataFlow_Render, i, enumVolumeScales.SCALE_LINEAR, 100)
                                    Else
                                        Me.HasPlaybackDevice = True
                                        If Me.DefaultPlaybackDevice_Name <> "" Then
                                            If .FullName = Me.DefaultPlaybackDevice_Name Then
                                                Me.DefaultPlaybackDevice_ID = i
                                                .DeviceType = DeviceType.Playback_SpeakersDefault
                                            End If
                                        Else
                                            Me.DefaultPlaybackDevice_Name = .FullName
                                            Me.DefaultPlaybackDevice_ID = i
                                            .DeviceType = DeviceType.Playback_SpeakersDefault
                                        End If
                                    End If
                                End With
                            Next
                        Else
                            Me.HasPlaybackDevice = False
                            ' The CoreAudio branch also clears HasVirtualPlaybackDevice here; the
                            ' legacy branch leaves it at its initial False.
                            Me.HasVirtualPlaybackDevice = False
                        End If
                    End If
                Catch ex As Exception
                    ' An exception ends enumeration early: devices filled so far and any default
                    ' already chosen are kept, and the error is only logged.
                    Tools.Log(ex.ToString())
                End Try
            End Sub

            ''' <summary>
            ''' Builds a multi-line report for the log; the &amp; inside each Format argument
            ''' appends the line break to the value, e.g. "  HasPlaybackDevice: True" followed by a
            ''' new line.
            ''' </summary>
            Public Overrides Function ToString() As String
                If Me.Devices Is Nothing Then Return ""

                Dim sb As New System.Text.StringBuilder
                sb.Append("#### Playback ###" & vbNewLine)
                sb.Append(String.Format("  HasPlaybackDevice: {0}", Me.HasPlaybackDevice & vbNewLine))
                sb.Append(String.Format("  HasVirtualPlaybackDevice: {0}", Me.HasVirtualPlaybackDevice & vbNewLine))
                sb.Append(String.Format("  DefaultPlaybackDevice_ID: {0}", Me.DefaultPlaybackDevice_ID & vbNewLine))
                sb.Append(String.Format("  DefaultPlaybackDevice_Name: {0}", Me.DefaultPlaybackDevice_Name & vbNewLine))
                sb.Append(String.Format("  VirtualPlaybackDevice_ID: {0}", Me.VirtualPlaybackDevice_ID & vbNewLine))
                sb.Append(String.Format("  VirtualPlaybackDevice_Name: {0}", Me.VirtualPlaybackDevice_Name & vbNewLine))
                sb.Append(vbNewLine)

                For Each Device As PlaybackDeviceInfo In Me.Devices
                    ' The legacy format omits Description and SoundCard because there they repeat
                    ' FullName.
                    If isXP Then
                        sb.Append(String.Format("  Device ID: {0}, {1}, {2}",
                                                Device.ID,
                                                Device.FullName,
                                                Device.DeviceType.ToString()
                                                ))
                    Else
                        sb.Append(String.Format("  Device ID: {0}, {1} [{2}, {3}] - {4}",
                                                Device.ID,
                                                Device.FullName,
                                                Device.Description,
                                                Device.SoundCard,
                                                Device.DeviceType.ToString()
                                                ))
                    End If
                    sb.Append(vbNewLine)
                Next
                Return sb.ToString()
            End Function

        End Class


        ''' <summary>
        ''' Enumerates every input device and each of its channels as separate entries, and notes
        ''' the first microphone channel and whether any virtual or real input exists.
        ''' </summary>
        Public Class Recording

            ''' <summary>
            ''' One entry per device-channel pair, so a device with three channels appears three
            ''' times with the same ID and ChannelIDs 0 to 2.
            ''' </summary>
            Public Property Devices() As RecordingDeviceInfo()

            Public Property VirtualRecordingDevice_Name As String = ""
            ''' <summary>
            ''' These stay 0 and empty when no pair is found; 0 is also a valid device index, so
            ''' Playback.HasVirtualPlaybackDevice is the flag that tells whether they were set.
            ''' </summary>
            Public Property VirtualRecordingDevice_ID As Integer = 0
            Public Property VirtualRecordingDevice_Channel_ID As Integer = 0
            Public Property VirtualRecordingDevice_Channel_Name As String = ""

            ''' <summary>
            ''' Filled from the first channel of type Microphone only; later microphone channels are
            ''' listed in Devices but do not change these fields.
            ''' </summary>
            Public Property HasMicrophone As Boolean = False
            Public Property MicrophoneID As Integer = 0
            Public Property MicrophoneName As String = ""
            Public Property MicrophoneChannelID As Integer = 0
            Public Property MicrophoneChannelName As String = ""

            ''' <summary>
            ''' Set for any input whose SoundCard contains ZenvitorAudioDevice, independently of
            ''' whether the pairing in the CoreAudio constructor succeeds.
            ''' </summary>
            Public Property HasVirtualRecordingDevice As Boolean = False

            Public Property HasRecordingDevice As Boolean = False

            ''' <summary>
            ''' Enumeration uses the same input-device calls on both OS paths; isXP only changes how
            ''' SoundCard and Description are split out of the device name.
            ''' </summary>
            Public Sub New()
                Try
                    Dim cntRecordingDevices As Integer = 0
                    Dim cntChannel As Integer = 0

                    ' Flat position in Devices, advanced once per channel across all devices,
                    ' unlike i and j which restart per device.
                    Dim index As Integer = 0
                    ' The count comes straight from ASR; zero or less goes to the else branch,
                    ' which clears all flags and leaves Devices as Nothing.
                    cntRecordingDevices = ASR.GetInputDevicesCount()

                    If cntRecordingDevices > 0 Then
                        ' Has Recording Device
                        For i As Integer = 0 To cntRecordingDevices - 1
                            ' A device that reports no channels adds no entry, so it cannot become
                            ' the microphone or the virtual recording device.
                            cntChannel = ASR.GetInputDeviceChannelsCount(i)

                            If cntChannel > 0 Then
                                ' Has Recording Device And Channel
                                ' send to RecordingDeviceInfo
                                For j As Integer = 0 To cntChannel - 1
                                    ReDim Preserve Me.Devices(index)
                                    Me.Devices(index) = New RecordingDeviceInfo

                                    With Me.Devices(index)
                                        ' ID is the device index i, so all channels of one device
                                        ' share it; the channel is told apart by ChannelID.
                                        .ID = i
                                        .FullName = Tools.TrimByByte(ASR.GetInputDeviceDesc(i))

                                        ' With an empty FullName, SoundCard and Description are
                                        ' not assigned here and keep the values
                                        ' RecordingDeviceInfo starts with.
                                        If .FullName <> "" Then
                                            If isXP Then
                                                .Description = .FullName
                                                .SoundCard = .FullName
                                            Else
                                                ' Example: "Line In (Card X)" has its last "(" at 8
                                                ' and last ")" at 15, so StartIndex is 9 and length
                                                ' 6, giving SoundCard "Card X" and Description "Line
                                                ' In". Without parentheses both searches return -1,
                                                ' StartIndex becomes 0 and length -1, so the else
                                                ' branch is used.
                                                Dim StartIndex As Integer = .FullName.LastIndexOf("(") + 1
                                                Dim length As Integer = .FullName.LastIndexOf(")") - StartIndex

                                                If length >= 0 Then
                                                    .SoundCard = .FullName.Substring(StartIndex, length).Trim()
                                                    .Description = .FullName.Replace(String.Format("({0})", .SoundCard), "").Trim()
                                                Else
                                                    .SoundCard = .FullName
                                                    .Description = .FullName
                                                End If
                                            End If

                                            ' This test runs on the split-out SoundCard, so on the
                                            ' CoreAudio path only the text inside the last
                                            ' parentheses counts.
                                            If .SoundCard.Contains(ZenvitorAudioDevice) Then
                                                .DeviceType = DeviceType.Recording_ZenvitorDevice
                                                ' Set for any Zenvitor card, whether or not it later
                                                ' matches a playback device.
                                                Me.HasVirtualRecordingDevice = True
                                            Else
                                                Me.HasRecordingDevice = True
                                            End If
                                        End If


                                        ' Channel details are filled for every entry, including
                                        ' those whose FullName was empty.
                                        .ChannelID = j
                                        ' Channel name and type come from the same device index i
                                        ' and channel index j that this entry stores.
                                        .ChannelName = Tools.TrimByByte(ASR.GetInputDeviceChannelDesc(i, j))
                                        .ChannelType = ASR.GetInputDeviceChannelType(i, j)

                                        ' Get Microphone ID
                                        Select Case .ChannelType
                                            ' The first microphone channel found wins: its device
                                            ' and channel become the microphone source for
                                            ' AudioRepeater and it alone is tagged
                                            ' Recording_Microphone.
                                            Case AudioSoundRecorder.enumInputChannelTypes.InputChannelType_Microphone
                                                If (Me.HasMicrophone = False) Then
                                                    Me.HasMicrophone = True
                                                    Me.MicrophoneID = i
                                                    Me.MicrophoneName = .FullName
                                                    Me.MicrophoneChannelID = j
                                                    Me.MicrophoneChannelName = .ChannelName
                                                    .DeviceType = DeviceType.Recording_Microphone

                                                    ' The selected microphone channel and Zenvitor
                                                    ' virtual-cable channels are set to full volume so
                                                    ' the recording is not attenuated.
                                                    ASR.SetInputDeviceChannelVolume(CShort(i), CShort(j), 100)
                                                End If

                                            ' A virtual-cable channel on a card without
                                            ' ZenvitorAudioDevice in its SoundCard is listed but
                                            ' left at its current volume.
                                            Case AudioSoundRecorder.enumInputChannelTypes.InputChannelType_VirtualAudioCable
                                                If .SoundCard.Contains(ZenvitorAudioDevice) Then
                                                    ASR.SetInputDeviceChannelVolume(CShort(i), CShort(j), 100)
                                                End If

                                        End Select

                                    End With
                                    ' Advanced after every channel, so the next ReDim Preserve
                                    ' adds exactly one slot.
                                    index = index + 1
                                Next
                            End If
                        Next
                    Else
                        ' No Recording Device
                        Me.HasMicrophone = False
                        ' These clears match the initial values and keep the flags consistent when
                        ' no input device exists.
                        Me.HasVirtualRecordingDevice = False
                        Me.HasRecordingDevice = False
                    End If

                Catch ex As Exception
                    ' As in Playback, an exception ends enumeration early: entries and flags
                    ' already set stay, and the error is only logged.
                    Tools.Log(ex.ToString())
                End Try
            End Sub

            ''' <summary>
            ''' Reports the chosen virtual and microphone channels, then one line per device-channel
            ''' entry.
            ''' </summary>
            Public Overrides Function ToString() As String
                If Me.Devices Is Nothing Then Return ""

                Dim sb As New System.Text.StringBuilder
                sb.Append("#### Recording ###" & vbNewLine)
                sb.Append(String.Format("  VirtualRecordingDevice_ID: {0}", Me.VirtualRecordingDevice_ID & vbNewLine))
                sb.Append(String.Format("  VirtualRecordingDevice_Name: {0}", Me.VirtualRecordingDevice_Name & vbNewLine))
                sb.Append(String.Format("  VirtualRecordingDevice_Channel_ID: {0}", Me.VirtualRecordingDevice_Channel_ID & vbNewLine))
                sb.Append(String.Format("  VirtualRecordingDevice_Channel_Name: {0}", Me.VirtualRecordingDevice_Channel_Name & vbNewLine))

                sb.Append(String.Format("  HasMicrophone: {0}", Me.HasMicrophone & vbNewLine))
                sb.Append(String.Format("  MicrophoneID: {0}", Me.MicrophoneID & vbNewLine))
                sb.Append(String.Format("  MicrophoneName: {0}", Me.MicrophoneName & vbNewLine))
                sb.Append(String.Format("  MicrophoneChannelID: {0}", Me.MicrophoneChannelID & vbNewLine))
                sb.Append(String.Format("  MicrophoneChannelName: {0}", Me.MicrophoneChannelName & vbNewLine))

                sb.Append(vbNewLine)

                For Each Device As RecordingDeviceInfo In Me.Devices
                    If isXP Then
                        sb.Append(String.Format("  Device ID: {0}, {1} | Channel ID: {2}, {3}, {4} | {5}",
                                                Device.ID,
                                                Device.FullName,
                                                Device.ChannelID,
                                                Device.ChannelName,
                                                Device.ChannelType.ToString(),
                                                Device.DeviceType.ToString()
                                                ))
                    Else
                        ' Placeholders do not follow argument order: {2} is DeviceType, {3} to {5}
                        ' are the channel fields, and {6} and {7} are Description and SoundCard,
                        ' which are shown in the brackets after the device.
                        sb.Append(String.Format("  Device ID: {0}, {1}, {2} [{6}, {7}] | Channel ID: {3}, {4}, {5}",
                                                Device.ID,
                                                Device.FullName,
                                                Device.DeviceType.ToString(),
                                                Device.ChannelID,
                                                Device.ChannelName,
                                                Device.ChannelType.ToString(),
                                                Device.Description,
                                                Device.SoundCard
                                                ))
                    End If
                    sb.Append(vbNewLine)
                Next
                Return sb.ToString()
            End Function
        End Class

        ''' <summary>
        ''' Launches and tracks external repeater processes that copy audio from one device to
        ''' another, and checks for an error dialog after launch.
        ''' </summary>
        Public Class AudioRepeater

            ''' <summary>
            ''' Command line, or concatenation of both command lines, of the last launch; Start
            ''' compares it to decide whether the running repeaters can be kept.
            ''' </summary>
            Private Shared lastArgs As String = ""
            ''' <summary>
            ''' Updated only when a repeater is running; it is cleared on success or set to the
            ''' dialog text, and left unchanged when Start fails for other reasons.
            ''' </summary>
            Public Shared Property LastError As String = ""

            ''' <summary>
            ''' Returns an empty string when no recognised error dialog is found, the dialog text
            ''' after killing all repeaters when one is, or the exception text if the window calls
            ''' fail; Start treats any non-empty result as failure.
            ''' </summary>
            Private Shared Function checkStartSuccessfully() As String
                Try
                    ' Looks for a top-level window of the standard dialog class titled "Error"; a
                    ' result of zero means no such window, which counts as success.
                    Dim hWnd As Integer = Tools.API.FindWindow("#32770", "Error")
                    If hWnd > 0 Then
                        Dim lWnd As IntPtr = Tools.API.GetDlgItem(hWnd, &HFFFF)
                        If lWnd.ToInt32() > 0 Then
                            Dim Message As String = Tools.API.GetMessageBoxTextAPI(lWnd)

                            ' Only messages starting with "Invalid", "Bad" or "No" count as launch
                            ' errors; any other dialog text is returned as an empty string and so
                            ' reads as success.
                            If Message.StartsWith("Invalid") Or
                               Message.StartsWith("Bad") Or
                               Message.StartsWith("No") Then
                                killProcess()
                                Return Message
                            Else
                                Return ""
                            End If

                        Else
                            Return ""
                        End If
                    Else
                        Return ""
                    End If
                Catch ex As Exception
                    Return ex.ToString()
                End Try
            End Function

            ''' <summary>
            ''' True when at least one process with the repeater name exists; an exception also
            ''' yields True, leaving the decision to checkStartSuccessfully.
            ''' </summary>
            Private Shared Function checkIsRunning() As Boolean
                Try
                    Dim proArray() As Process = Process.GetProcessesByName(ZenvitorAudioRepeater)

                    For Each pro As Process In proArray
                        ' Returning from inside the loop makes the first element enough; an empty
                        ' array skips the loop and falls through to False.
                        Return True
                    Next
                    Return False
                Catch ex As Exception
                    Tools.Log(ex.ToString())
                    Return True
                End Try
            End Function

            ''' <summary>
            ''' Kills every process with the repeater name; an exception on one process ends the
            ''' loop and is only logged, so later processes may keep running.
            ''' </summary>
            Public Shared Sub killProcess()
                Try
                    Dim processList() As Process = Process.GetProcessesByName(ZenvitorAudioRepeater)
                    For Each p As Process In processList
                        p.Kill()
                    Next
                Catch ex As Exception
                    Tools.Log(ex.ToString())
                End Try
            End Sub

            ''' <summary>
            ''' Returns True when the requested repeaters are running without a recognised error
            ''' dialog; DeviceSound needs no repeater, so it only clears state and kills any running
            ''' ones.
            ''' </summary>
            Public Shared Function Start(ByVal RecordFrom As RecordFrom,
                                         ByVal Args As AudioRepeaterArgs,
                                         ByVal RecordingDevice As Recording,
                                         ByVal PlaybackDevice As Playback) As Boolean

                Try
                    Dim Args_SystemSound As String, Args_Microphone As String
                    Dim strChannels As String
                    Dim RepeaterRunning As Boolean, StartError As String

                    ' Clearing lastArgs makes the next SystemSound or BothSystemAndDevice call
                    ' relaunch, because no command line can equal the empty string.
                    If RecordFrom = EvneTia.RecordFrom.DeviceSound Then
                        lastArgs = ""
                        killProcess()
                        Return True
                    End If

                    ' Stereo is the default, so a Channels value not listed below yields the
                    ' Stereo switch.
                    strChannels = "Stereo"
                    Select Case Args.Channels
                        Case EvneTia.AudioRepeaterArgs.Channel.HomeTheater71
                            strChannels = "7.1 home theater"
                        Case EvneTia.AudioRepeaterArgs.Channel.Mono
                            strChannels = "Mono"
                        Case EvneTia.AudioRepeaterArgs.Channel.Stereo
                            strChannels = "Stereo"
                        Case EvneTia.AudioRepeaterArgs.Channel.Surround
                            strChannels = "Surround"
                        Case EvneTia.AudioRepeaterArgs.Channel.Surround51
                            strChannels = "5.1 surround"
                    End Select

                    ' Likewise Normal is used for any PriorityLevel not listed.
                    Dim strPriorityLevel As String = "Normal"
                    Select Case Args.PriorityLevel
                        Case EvneTia.AudioRepeaterArgs.Priority.High
                            strPriorityLevel = "High"
                        Case EvneTia.AudioRepeaterArgs.Priority.Normal
                            strPriorityLevel = "Normal"
                        Case EvneTia.AudioRepeaterArgs.Priority.Realtime
                            strPriorityLevel = "Realtime"
                    End Select

                    ' Double quotes are removed from each name because the names are placed inside
                    ' quoted /Input and /Output switches, where a quote would end the argument
                    ' early.
                    Dim strInput As String = Tools.Get31String(RecordingDevice.VirtualRecordingDevice_Name).Replace("""", "")
                    Dim strOutput As String = Tools.Get31String(PlaybackDevice.DefaultPlaybackDevice_Name).Replace("""", "")
                    Dim strInput_Microphone As String = Tools.Get31String(RecordingDevice.MicrophoneName).Replace("""", "")
                    Dim strOutput_PlaybackDevice As String = Tools.Get31String(PlaybackDevice.VirtualPlaybackDevice_Name).Replace("""", "")

                    ' System-sound repeater: it reads the virtual recording channel and writes to
                    ' the real default speakers, so output sent to the virtual device can still be
                    ' heard.
                    Args_SystemSound = "ZenvitorAudioRepeater.dll" &
                        " /Input:""" & strInput & """" &
                        " /Output:""" & strOutput & """" &
                        " /SamplingRate:" & Args.SamplingRate &
                        " /BitsPerSample:" & Args.BitsPerSample &
                        " /ChanCfg:""" & strChannels & """" &
                        " /BufferMs:" & Args.BufferMs &
                        " /Buffers:" & Args.Buffers &
                        " /Priority:" & strPriorityLevel &
                        " /AutoStart"

                    ' Microphone repeater: it reads the first microphone found and writes to the
                    ' virtual playback device.
                    Args_Microphone = "ZenvitorAudioRepeater.dll" &
                        " /Input:""" & strInput_Microphone & """" &
                        " /Output:""" & strOutput_PlaybackDevice & """" &
                        " /SamplingRate:" & Args.SamplingRate &
                        " /BitsPerSample:" & Args.BitsPerSample &
                        " /ChanCfg:""" & strChannels & """" &
                        " /BufferMs:" & Args.BufferMs &
                        " /Buffers:" & Args.Buffers &
                        " /Priority:" & strPriorityLevel &
                        " /AutoStart"


                    ' run

                    Dim proID1 As Integer, proID2 As Integer

                    ' DeviceSound has no case here because it has already returned above.
                    Select Case RecordFrom
                        Case EvneTia.RecordFrom.SystemSound
                            Dim arrProcess() = System.Diagnostics.Process.GetProcessesByName(ZenvitorAudioRepeater)
                            ' Relaunch when the command line changed or the count is not exactly
                            ' one. Example: after a BothSystemAndDevice run lastArgs holds both
                            ' command lines joined, so it differs and the two old repeaters are
                            ' killed before one new one starts.
                            If Args_SystemSound <> lastArgs Or arrProcess.Length <> 1 Then
                                killProcess()

                                Tools.Log("[AudioRepeater] [Start] Args_SystemSound => " & Args_SystemSound)
                                ' Shell with Wait False returns the new process ID at once, and
                                ' the window is hidden; WaitForInputIdle then gives the repeater
                                ' up to 3 seconds to initialise.
                                proID1 = Shell(Args_SystemSound, AppWinStyle.Hide, False)
                                Process.GetProcessById(proID1).WaitForInputIdle(3000)
                                Tools.Log("[AudioRepeater] [Start] proID => " & proID1.ToString())
                                ' Recorded only after a launch, so the check above can keep a
                                ' matching repeater running on the next call.
                                lastArgs = Args_SystemSound
                            End If


                        Case EvneTia.RecordFrom.BothSystemAndDevice
                            Dim arrProcess() = System.Diagnostics.Process.GetProcessesByName(ZenvitorAudioRepeater)
                            ' Both mode keys on the two command lines joined and expects exactly
                            ' two repeater processes; any other count kills all and starts both
                            ' again.
                            If Args_SystemSound + Args_Microphone <> lastArgs Or arrProcess.Length <> 2 Then
                                killProcess()
                                Tools.Log("[AudioRepeater] [Start] Args_SystemSound => " & Args_SystemSound)
                                Tools.Log("[AudioRepeater] [Start] Args_Microphone => " & Args_Microphone)
                                ' System sound is started first and the microphone second.
                                ' Shell with Wait = False returns at once with the new process
                                ' ID; WaitForInputIdle then waits, up to 3 seconds, until the
                                ' repeater has initialised and shown any error dialog.
                                proID1 = Shell(Args_SystemSound, AppWinStyle.Hide, False)
                                Process.GetProcessById(proID1).WaitForInputIdle(3000)
                                proID2 = Shell(Args_Microphone, AppWinStyle.Hide, False)
                                Process.GetProcessById(proID2).WaitForInputIdle(3000)
                                Tools.Log("[AudioRepeater] [Start] proID1 =>" & proID1.ToString())
                                Tools.Log("[AudioRepeater] [Start] proID2 => " & proID2.ToString())

                                ' Saved in the same joined form as the test above, so an unchanged
                                ' second call finds a match and starts nothing.
                                lastArgs = Args_SystemSound + Args_Microphone
                            End If

                    End Select

                    ' Success is judged once the launched repeaters have initialised: a repeater
                    ' must exist, and no error dialog of the kinds checked below may be open.
                    RepeaterRunning = checkIsRunning()
                    Tools.Log("[AudioRepeater] [Start] Running => " & RepeaterRunning.ToString())
                    ' When no repeater is found, Start returns False without calling
                    ' checkStartSuccessfully or changing LastError.
                    If RepeaterRunning Then
                        StartError = checkStartSuccessfully()
                        If StartError = "" Then
                            Tools.Log("[AudioRepeater] [Start] Success => True")
                        Else
                            Tools.Log("[AudioRepeater] [Start] Success => " & StartError.ToString())
                        End If

                        ' An empty StartError means either no error dialog or a dialog whose text
                        ' has none of the recognised prefixes.
                        If StartError = "" Then
                            LastError = ""
                            Return True
                        Else
                            LastError = StartError
                            Return False
                        End If

                    Else
                        ' This path is reached when the repeater name is not found among running
                        ' processes.
                        Return False
                    End If

                Catch ex As Exception
                    Tools.Log("[AudioRepeater] " & ex.ToString())
                    Return False
                End Try
            End Function
        End Class


        ''' <summary>
        ''' Reads and changes the system default playback device: through the Sound Mapper registry
        ''' values on the legacy path and through CoreAudioDevices roles otherwise.
        ''' </summary>
        Public Class DefaultDevice
            ''' <summary>
            ''' Full key path used with My.Computer.Registry, which takes the hive name as part of
            ''' the path.
            ''' </summary>
            Private Const xpRegisterKeySoundMapper As String = "HKEY_CURRENT_USER\Software\Microsoft\Multimedia\Sound Mapper"
            Private Const xpRegisterKeyNamePlayback As String = "Playback"
            ''' <summary>
            ''' Value set to 1 together with every Playback value the code writes.
            ''' </summary>
            Private Const xpRegisterKeyNamePreferredOnly As String = "PreferredOnly"

            ''' <summary>
            ''' Takes the name of the default device from a WaveLib playback mixer, or an empty
            ''' string when the mixer lists no devices.
            ''' </summary>
            Private Shared Function getXPDefaultDeviceUseWaveLib() As String
                Tools.Log("[DefaultDevice] [getDefaultPlaybackDevice] Use WaveLib")
                Dim MyMixer As New WaveLib.AudioMixer.Mixer(WaveLib.AudioMixer.MixerType.Playback)
                If MyMixer.Devices.Count > 0 Then
                    Return MyMixer.Devices(MyMixer.DeviceIdDefault).ToString()
                Else
                    Return ""
                End If
            End Function

            ''' <summary>
            ''' Returns the name of the current default playback device, or an empty string when
            ''' that device is the virtual one or any lookup fails.
            ''' </summary>
            Public Shared Function getDefaultPlaybackDevice() As String
                Try
                    Dim result As String = ""
                    If isXP Then
                        Try
                            Dim RegistryKey As Microsoft.Win32.RegistryKey
                            ' The key is opened only to test whether it exists and is closed
                            ' again; its value is then read through the full path.
                            RegistryKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\Microsoft\Multimedia\Sound Mapper")

                            If (RegistryKey IsNot Nothing) Then
                                RegistryKey.Close()
                                ' The SoundMapper key already exists,
                                ' so retrieve its Value.
                                result = My.Computer.Registry.GetValue(xpRegisterKeySoundMapper, xpRegisterKeyNamePlayback, "")

                                ' An empty or missing Playback value falls back to the mixer's
                                ' default device.
                                If result = "" Then
                                    result = getXPDefaultDeviceUseWaveLib()
                                End If

                            Else
                                ' The SoundMapper does not exist,
                                ' so Create the SoundMapper key and its Value.
                                Tools.Log("[DefaultDevice] [getDefaultPlaybackDevice] Create [HKEY_CURRENT_USER\Software\Microsoft\Multimedia\Sound Mapper]")
                                ' When the key is missing it is created and filled from the
                                ' mixer's default, so later reads find a Playback value.
                                Dim CreatedKey As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("Software\Microsoft\Multimedia\Sound Mapper")
                                If CreatedKey IsNot Nothing Then
                                    CreatedKey.Close()
                                End If

                                Tools.Log("[DefaultDevice] [getDefaultPlaybackDevice] Use WaveLib")
                                result = getXPDefaultDeviceUseWaveLib()

                                My.Computer.Registry.SetValue(xpRegisterKeySoundMapper, xpRegisterKeyNamePlayback, result, Microsoft.Win32.RegistryValueKind.String)
                                ' PreferredOnly is written as a DWord 1 next to the Playback name.
                                My.Computer.Registry.SetValue(xpRegisterKeySoundMapper, xpRegisterKeyNamePreferredOnly, 1, Microsoft.Win32.RegistryValueKind.DWord)
                            End If
                        Catch ex As Exception
                            Tools.Log("[DefaultDevice] [getDefaultPlaybackDevice] " & ex.ToString())
                            Tools.Log("[DefaultDevice] [getDefaultPlaybackDevice] Use WaveLib")
                            ' Any registry exception on the legacy path still yields a name
                            ' through the mixer.
                            result = getXPDefaultDeviceUseWaveLib()
                        End Try
                    Else
                        ' Despite its name this holds the device index that DefaultGet returns,
                        ' which is then passed to DescGet.
                        Dim cntDefaultDevice As Short = 0
                        ' Enum is run again so the index from DefaultGet refers to the current
                        ' list of active devices.
                        ASR.CoreAudioDevices.Enum(enumCoreAudioDeviceStates.DeviceState_Active)
                        ASR.CoreAudioDevices.DefaultGet(enumCoreAudioDataFlows.DataFlow_Render, enumCoreAudioRoles.Role_Multimedia, cntDefaultDevice)
                        result = Tools.TrimByByte(ASR.CoreAudioDevices.DescGet(enumCoreAudioDataFlows.DataFlow_Render, cntDefaultDevice, enumCoreAudioDeviceNames.DeviceName_Friendly).Trim())
                    End If

                    ' Hiding the virtual device makes Playback treat its absence as "no default
                    ' known" and choose the first real device instead.
                    If Not result.Contains(ZenvitorAudioDevice) Then
                        Return result
                    Else
                        Return ""
                    End If

                Catch ex As Exception
                    Tools.Log("[DefaultDevice] [getDefaultPlaybackDevice] " & ex.ToString())
                    Return ""
                End Try

            End Function

            ''' <summary>
            ''' Makes the virtual device the system default for playback; it returns False only when
            ''' an exception escapes the outer Try.
            ''' </summary>
            Public Shared Function toVirtualPlaybackDevice(ByVal PlaybackDevice As Playback) As Boolean
                Try
                    Tools.Log("[DefaultDevice] [toVirtualPlaybackDevice]")

                    Dim currentDefaultDevice As String = getDefaultPlaybackDevice()
                    Tools.Log("[DefaultDevice] [toVirtualPlaybackDevice]  currentDefaultDevice: " & currentDefaultDevice)
                    Tools.Log("[DefaultDevice] [toVirtualPlaybackDevice] virtualPlaybackDevice: " & PlaybackDevice.VirtualPlaybackDevice_Name)

                    ' If the virtual device is already default, getDefaultPlaybackDevice returns
                    ' an empty string, so this test is true whenever the virtual name is non-empty
                    ' and the default is set again.
                    If currentDefaultDevice <> PlaybackDevice.VirtualPlaybackDevice_Name Then
                        If isXP Then
                            Try
                                ' The legacy path writes the ZenvitorAudioDevice constant as the
                                ' Playback value, not VirtualPlaybackDevice_Name.
                                My.Computer.Registry.SetValue(xpRegisterKeySoundMapper, xpRegisterKeyNamePlayback, ZenvitorAudioDevice, Microsoft.Win32.RegistryValueKind.String)
                                My.Computer.Registry.SetValue(xpRegisterKeySoundMapper, xpRegisterKeyNamePreferredOnly, 1, Microsoft.Win32.RegistryValueKind.DWord)
                            Catch ex As Exception
                                ' A registry failure here is only logged, so the method still
                                ' returns True.
                                Tools.Log("[DefaultDevice] [getDefaultPlaybackDevice] " & ex.ToString())
                            End Try
                        Else
                            With ASR.CoreAudioDevices
                                ' The same index is set for all three render roles so that every
                                ' kind of application output goes to the virtual device; the index
                                ' is the one stored during the CoreAudio pairing.
                                .DefaultSet(enumCoreAudioDataFlows.DataFlow_Render, enumCoreAudioRoles.Role_Console, PlaybackDevice.VirtualPlaybackDevice_ID)
                                .DefaultSet(enumCoreAudioDataFlows.DataFlow_Render, enumCoreAudioRoles.Role_Communications, PlaybackDevice.VirtualPlaybackDevice_ID)
                                .DefaultSet(enumCoreAudioDataFlows.DataFlow_Render, enumCoreAudioRoles.Role_Multimedia, PlaybackDevice.VirtualPlaybackDevice_ID)
                            End With
                        End If

                    End If
                    Return True
                Catch ex As Exception
                    Tools.Log("[DefaultDevice] [getDefaultPlaybackDevice] " & ex.ToString())
                    Return False
                End Try
            End Function

            ''' <summary>
            ''' Restores the real default device stored in Playback; it returns True in every case,
            ''' including after a logged exception.
            ''' </summary>
            Public Shared Function toRealPlaybackDevice(ByVal PlaybackDevice As Playback) As Boolean
                Tools.Log("[DefaultDevice] [toRealPlaybackDevice]")
                Try
                    Dim currentDefaultDevice As String = getDefaultPlaybackDevice()
                    Tools.Log("[DefaultDevice] [toRealPlaybackDevice]  currentDefaultDevice: " & currentDefaultDevice)
                    Tools.Log("[DefaultDevice] [toRealPlaybackDevice] defaultPlaybackDevice: " & PlaybackDevice.DefaultPlaybackDevice_Name)

                    ' The switch is skipped when the current default name already equals the
                    ' stored real default.
                    If currentDefaultDevice <> PlaybackDevice.DefaultPlaybackDevice_Name Then
                        If isXP Then
                            ' The stored name may be an empty string when no real device was
                            ' found, and it is written as is.
                            My.Computer.Registry.SetValue(xpRegisterKeySoundMapper, xpRegisterKeyNamePlayback, PlaybackDevice.DefaultPlaybackDevice_Name, Microsoft.Win32.RegistryValueKind.String)
                            My.Computer.Registry.SetValue(xpRegisterKeySoundMapper, xpRegisterKeyNamePreferredOnly, 1, Microsoft.Win32.RegistryValueKind.DWord)
                        Else
                            With ASR.CoreAudioDevices
                                ' DefaultPlaybackDevice_ID may still be -1 here when no real
                                ' device was identified, and is passed to DefaultSet unchanged.
                                .DefaultSet(enumCoreAudioDataFlows.DataFlow_Render, enumCoreAudioRoles.Role_Console, PlaybackDevice.DefaultPlaybackDevice_ID)
                                .DefaultSet(enumCoreAudioDataFlows.DataFlow_Render, enumCoreAudioRoles.Role_Communications, PlaybackDevice.DefaultPlaybackDevice_ID)
                                .DefaultSet(enumCoreAudioDataFlows.DataFlow_Render, enumCoreAudioRoles.Role_Multimedia, PlaybackDevice.DefaultPlaybackDevice_ID)
                            End With
                        End If
                    End If

                Catch ex As Exception
                    Tools.Log("[DefaultDevice] [toRealPlaybackDevice] " & ex.ToString())
                End Try
                ' Because this is always True, callers cannot tell a failed restore from a
                ' successful one.
                Return True
            End Function
        End Class

        ''' <summary>
        ''' Switches the default output for the chosen source first and starts the repeaters second;
        ''' when either step reports failure the real speakers are restored and False is returned.
        ''' </summary>
        Public Function Start(ByVal RecordFrom As RecordFrom) As Boolean
            Try
                Tools.Log("[CoreAudio] Start")
                Tools.Log("[CoreAudio] [Start] Record from=>" & RecordFrom.ToString())

                Dim result As Boolean = False
                Select Case RecordFrom
                    Case EvneTia.RecordFrom.SystemSound
                        ' Both SystemSound and BothSystemAndDevice send system output to the
                        ' virtual device so the repeater can pick it up on the virtual recording
                        ' channel.
                        result = DefaultDevice.toVirtualPlaybackDevice(PlaybackDevice)
                    Case EvneTia.RecordFrom.BothSystemAndDevice
                        result = DefaultDevice.toVirtualPlaybackDevice(PlaybackDevice)
                    Case EvneTia.RecordFrom.DeviceSound
                        ' toRealPlaybackDevice always returns True, so DeviceSound never fails at
                        ' this step.
                        result = DefaultDevice.toRealPlaybackDevice(PlaybackDevice)
                End Select

                If result = False Then
                    ' The restore runs before returning so a half-made switch does not leave the
                    ' virtual device as default.
                    DefaultDevice.toRealPlaybackDevice(PlaybackDevice)
                    Return False
                End If

                ' Once the switch succeeded, only the repeater outcome is returned.
                ' Any failure puts the real speakers back as default.
                result = AudioRepeater.Start(RecordFrom, Me.AudioRepeaterArgs, RecordingDevice, PlaybackDevice)
                If result = False Then
                    DefaultDevice.toRealPlaybackDevice(PlaybackDevice)
                End If
                Return result
            Catch ex As Exception
                Tools.Log(ex.ToString())
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Restores the real default before killing the repeaters; each step's errors are handled
        ''' inside it, so the kill still runs when the restore fails.
        ''' </summary>
        Public Sub [Stop]()
            Try
                Tools.Log("[CoreAudio] Stop")
                DefaultDevice.toRealPlaybackDevice(PlaybackDevice)
                AudioRepeater.killProcess()

            Catch ex As Exception
                Tools.Log(ex.ToString())
            End Try
        End Sub

    End Class
End Namespace
