' Stand-in for the commercial audio recording control (a sound device on Windows). It has only the
' members that EvneTia and Video Download Capture call. The devices it reports are read from the file
' named in ASR_DEVICES (lines "render|Friendly|Description|Sound card" and
' "input|Description (Sound card)|Channel|ChannelType"), else from the list below. Capture runs ffmpeg
' on ASR_FFMPEG_INPUT (a moving lavfi tone where no sound server exists): the levels of that sound are
' raised through VUMeterValueChange and, when a path is given, written to it by a second ffmpeg in the
' format its extension names (WAV, MP3…) at RecordingFrequency Hz with RecordingChannels channels. Pause
' ends a piece of the recording, Resume starts the next; Stop joins them. Silences (below -50 dB) are found
' by ffmpeg's filters: SkipSilence leaves passages over 0.5 s out of the file (silenceremove); with
' SilenceSplitMs a silence that long ends the file (silencedetect) and the sound after it goes to the path
' that the SilenceSplit handler names.
Imports System.Drawing
Imports System.Windows.Forms

Namespace AudioSoundRecorder

    Public Enum enumErrorCodes
        ERR_NOERROR = 0
        ERR_GENERIC = -1
        ERR_INVALID_DEVICE = -2
    End Enum
    Public Enum enumInputChannelTypes
        InputChannelType_Unknown = 0
        InputChannelType_Microphone = 1
        InputChannelMicrophone = 1
        InputChannelType_LineIn = 2
        InputChannelType_VirtualAudioCable = 3
    End Enum
    Public Enum enumCoreAudioDeviceStates
        DeviceState_Active = 1
    End Enum
    Public Enum enumCoreAudioDataFlows
        DataFlow_Render = 0
        DataFlow_Capture = 1
    End Enum
    Public Enum enumCoreAudioDeviceNames
        DeviceName_Friendly = 0
        DeviceName_Description = 1
        DeviceName_SoundcardFriendly = 2
    End Enum
    Public Enum enumVolumeScales
        SCALE_LINEAR = 0
        SCALE_LOG = 1
    End Enum
    Public Enum enumCoreAudioRoles
        Role_Console = 0
        Role_Multimedia = 1
        Role_Communications = 2
    End Enum
    Public Enum enumGraphicBarOrientations
        BarHorizontal = 0
        BarVertical = 1
    End Enum
    Public Enum enumRecordingModes
        Progressive = 0
    End Enum
    Public Enum enumEncodingFormats
        NOFORMAT = 0
        MP3 = 1
        WAV = 2
        OGG = 3
        WMA = 4
        AAC = 5
    End Enum
    Public Enum enumAacEncodeModes
        AacEncodeCBR = 0
        LC = 0
    End Enum
    Public Enum enumMp3EncodeModes
        EncodeBestQuality = 0
        ABR = 1
    End Enum
    Public Enum enumMp3EncodePresets
        EncodeBestQuality = 0
        APS = 1
    End Enum
    Public Enum enumOggEncodeModes
        EncodeOggBitrate = 0
        QUALITY = 1
    End Enum
    Public Enum enumWmaEncodeModes
        EncodeWmaCBR = 0
        CBR = 0
    End Enum

    Public Structure GRAPHIC_BAR_SETTINGS
        Public bAutomaticDrop As Boolean
        Public bSmoothing As Boolean
        Public bAppearance3d As Boolean
        Public nOrientation As enumGraphicBarOrientations
    End Structure

    Public Class SilenceSplitEventArgs
        Inherits EventArgs
        Public strNextPath As String = ""
    End Class

    Public Class VUMeterValueChangeEventArgs
        Inherits EventArgs
        Public nPeakLeft As Short
        Public nPeakRight As Short
    End Class

    Public Class AudioSoundRecorder
        Inherits UserControl

        Friend ReadOnly Render As New List(Of String())
        Friend ReadOnly Inputs As New List(Of String())
        Private ffmpeg As Process
        Private encoder As Process
        Private reader As Threading.Thread

        Public Event VUMeterValueChange(ByVal sender As Object, ByVal e As VUMeterValueChangeEventArgs)
        ''' <summary>Raised on the recorder's thread when the sound comes back after a silence split; no path leaves it unrecorded.</summary>
        Public Event SilenceSplit(ByVal sender As Object, ByVal e As SilenceSplitEventArgs)

        Public ReadOnly Property CoreAudioDevices As New CoreAudioDevicesManager(Me)
        Public ReadOnly Property GraphicBarsManager As New GraphicBarsManagerClass
        Public ReadOnly Property DisplayVUMeter As New DisplayVUMeterClass

        Public Property EncodeAacCustomString As String
        Public Property EncodeAacMode As enumAacEncodeModes
        Public Property EncodeAacQuality As Single
        Public Property EncodeAacWrapInMP4 As Boolean
        Public Property EncodeFormatForCdRipping As enumEncodingFormats
        Public Property EncodeFormatForExporting As enumEncodingFormats
        Public Property EncodeFormatForRecording As enumEncodingFormats
        Public Property EncodeMp3ABR As Integer
        Public Property EncodeMp3CBR As Integer
        Public Property EncodeMp3CustomString As String
        Public Property EncodeMp3Downmix As Boolean
        Public Property EncodeMp3Mode As enumMp3EncodeModes
        Public Property EncodeMp3Presets As enumMp3EncodePresets
        Public Property EncodeOggBitrate As Integer
        Public Property EncodeOggCustomString As String
        Public Property EncodeOggDownmix As Boolean
        Public Property EncodeOggMode As enumOggEncodeModes
        Public Property EncodeOggQuality As Single
        Public Property EncodeOggResampleFreq As Integer
        Public Property EncodeWmaCBR As Integer
        Public Property EncodeWmaMode As enumWmaEncodeModes
        Public Property EncodeWmaVBRQuality As UShort
        Public Property SilenceThreshold As Short
        Public Property RecordingMode As enumRecordingModes
        Public Property RecordingFrequency As Integer = 44100
        Public Property RecordingChannels As Short = 2
        Public Property SkipSilence As Boolean
        Public Property SilenceSplitMs As Integer

        ''' <summary>Reads the device list; the Core Audio enumeration starts here too.</summary>
        Public Sub InitRecordingSystem()
            Render.Clear()
            Inputs.Clear()
            Dim file As String = Environment.GetEnvironmentVariable("ASR_DEVICES")
            Dim lines As String() = If(Not String.IsNullOrEmpty(file) AndAlso IO.File.Exists(file), IO.File.ReadAllLines(file), {
                "render|Speakers (Realtek High Definition Audio)|Speakers|Realtek High Definition Audio",
                "render|Line 1 (Zenvitor_AudioDevice)|Line 1|Zenvitor_AudioDevice",
                "input|Realtek High Definition Audio (Realtek High Definition Audio)|Microphone|InputChannelType_Microphone",
                "input|Zenvitor_AudioDevice (Zenvitor_AudioDevice)|Line 1|InputChannelType_VirtualAudioCable"})
            For Each line As String In lines
                Dim f As String() = line.Split("|"c)
                If f.Length < 4 Then Continue For
                If f(0) = "render" Then Render.Add(f.Skip(1).ToArray()) Else Inputs.Add(f.Skip(1).ToArray())
            Next
            CoreAudioDevices.Enum(enumCoreAudioDeviceStates.DeviceState_Active)
        End Sub

        Public Function GetEngineVersion() As String
            Return "stand-in " & GetType(AudioSoundRecorder).Assembly.GetName().Version.ToString()
        End Function

        Public Function GetOutputDevicesCount() As Integer
            Return Render.Count
        End Function

        Public Function GetOutputDeviceDesc(ByVal index As Integer) As String
            Return Render(index)(0)
        End Function

        Public Function GetInputDevicesCount() As Integer
            Return InputDevices.Count
        End Function

        Private ReadOnly Property InputDevices As List(Of String)
            Get
                Return Inputs.Select(Function(f) f(0)).Distinct().ToList()
            End Get
        End Property

        Private Function InputChannels(ByVal device As Integer) As List(Of String())
            Dim name As String = InputDevices(device)
            Return Inputs.Where(Function(f) f(0) = name).ToList()
        End Function

        Public Function GetInputDeviceChannelsCount(ByVal device As Integer) As Integer
            Return InputChannels(device).Count
        End Function

        Public Function GetInputDeviceDesc(ByVal device As Integer) As String
            Return InputDevices(device)
        End Function

        Public Function GetInputDeviceChannelDesc(ByVal device As Integer, ByVal channel As Integer) As String
            Return InputChannels(device)(channel)(1)
        End Function

        Public Function GetInputDeviceChannelType(ByVal device As Integer, ByVal channel As Integer) As enumInputChannelTypes
            Return CType([Enum].Parse(GetType(enumInputChannelTypes), InputChannels(device)(channel)(2)), enumInputChannelTypes)
        End Function

        Public Function SetInputDeviceChannelVolume(ByVal device As Short, ByVal channel As Short, ByVal volume As Single) As enumErrorCodes
            Return enumErrorCodes.ERR_NOERROR
        End Function

        Public Function SetRecordingMode(ByVal mode As enumRecordingModes) As enumErrorCodes
            RecordingMode = mode
            Return enumErrorCodes.ERR_NOERROR
        End Function

        ''' <summary>Starts capturing; levels are raised while it runs and the sound goes to path when one is given.</summary>
        Public Function StartFromDirectSoundDevice(ByVal device As Integer, ByVal channel As Integer, ByVal path As String) As enumErrorCodes
            If device < 0 OrElse device >= Math.Max(1, GetInputDevicesCount()) Then Return enumErrorCodes.ERR_INVALID_DEVICE
            Me.Stop()
            recordPath = If(path, "")
            Return Capture(recordPath)
        End Function

        ''' <summary>Runs ffmpeg on the input: its levels are read, and the sound goes to target when one is given.</summary>
        Private Function Capture(ByVal target As String) As enumErrorCodes
            Dim input As String = Environment.GetEnvironmentVariable("ASR_FFMPEG_INPUT")
            If String.IsNullOrEmpty(input) Then input = "-f lavfi -i aevalsrc=0.8*sin(2*PI*440*t)*abs(sin(3*t)):s=44100:c=stereo"
            Dim output As String = "-f s16le -ac 2 -ar 44100 pipe:1"
            If SilenceSplitMs > 0 Then output = "-af silencedetect=n=-50dB:d=" & (SilenceSplitMs / 1000).ToString(Globalization.CultureInfo.InvariantCulture) & " " & output
            Try
                Dim psi As New ProcessStartInfo("ffmpeg", "-nostats -loglevel info -re " & input & " " & output) With {
                    .UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardInput = True, .RedirectStandardError = True, .CreateNoWindow = True}
                ffmpeg = Process.Start(psi)
                If Not String.IsNullOrEmpty(target) Then encoder = Encode(target)
            Catch ex As Exception
                Return enumErrorCodes.ERR_GENERIC
            End Try
            Dim p As Process = ffmpeg
            AddHandler p.ErrorDataReceived, Sub(s, e) If ffmpeg Is p AndAlso e.Data IsNot Nothing Then Silence(e.Data)
            p.BeginErrorReadLine()
            reader = New Threading.Thread(Sub() ReadLevels(p)) With {.IsBackground = True}
            reader.Start()
            Return enumErrorCodes.ERR_NOERROR
        End Function

        ''' <summary>An ffmpeg writing the sound it is given to path.</summary>
        Private Function Encode(ByVal path As String) As Process
            Dim skip As String = If(SkipSilence, "-af silenceremove=start_periods=1:start_threshold=-50dB:stop_periods=-1:stop_duration=0.5:stop_threshold=-50dB ", "")
            Return Process.Start(New ProcessStartInfo("ffmpeg", "-loglevel error -f s16le -ac 2 -ar 44100 -i pipe:0 " & skip & "-ac " & RecordingChannels & " -ar " & RecordingFrequency & " -y """ & path & """") With {
                .UseShellExecute = False, .RedirectStandardInput = True, .CreateNoWindow = True})
        End Function

        Private Sub EndEncoder()
            SyncLock recordPieces
                If encoder Is Nothing Then Return
                encoder.StandardInput.Close()
                encoder.WaitForExit()
                encoder = Nothing
            End SyncLock
        End Sub

        ''' <summary>silencedetect's lines: a silence after sound ends the file; the sound after it goes to the next one.</summary>
        Private Sub Silence(ByVal line As String)
            If line.Contains("silence_start: ") AndAlso Val(line.Substring(line.IndexOf("silence_start: ") + 15)) > 0 Then
                EndEncoder()
                JoinPieces()
            ElseIf line.Contains("silence_end: ") AndAlso encoder Is Nothing AndAlso recordPath <> "" Then
                Dim e As New SilenceSplitEventArgs
                RaiseEvent SilenceSplit(Me, e)
                If e.strNextPath = "" Then Return
                recordPath = e.strNextPath
                SyncLock recordPieces
                    encoder = Encode(recordPath)
                End SyncLock
            End If
        End Sub
        Private recordPath As String = ""
        Private recordPaused As Boolean = False
        Private ReadOnly recordPieces As New List(Of String)

        ''' <summary>Pause ends the current piece of the recording, Resume starts the next one; Stop joins them.</summary>
        Public Function Pause() As enumErrorCodes
            If ffmpeg Is Nothing Then Return enumErrorCodes.ERR_GENERIC
            EndCapture()
            recordPaused = True
            Return enumErrorCodes.ERR_NOERROR
        End Function

        Public Function [Resume]() As enumErrorCodes
            If Not recordPaused Then Return enumErrorCodes.ERR_GENERIC
            recordPaused = False
            Dim piece As String = ""
            If recordPath <> "" Then
                piece = IO.Path.ChangeExtension(recordPath, "part" & recordPieces.Count & IO.Path.GetExtension(recordPath))
                recordPieces.Add(piece)
            End If
            Return Capture(piece)
        End Function

        Public Function [Stop]() As enumErrorCodes
            EndCapture()
            recordPaused = False
            JoinPieces()
            Return enumErrorCodes.ERR_NOERROR
        End Function

        Private Sub JoinPieces()
            If recordPieces.Count > 0 Then
                Dim list As String = recordPath & ".txt"
                Dim joined As String = IO.Path.ChangeExtension(recordPath, "joined" & IO.Path.GetExtension(recordPath))
                IO.File.WriteAllLines(list, {recordPath}.Concat(recordPieces).Select(Function(f) "file '" & f.Replace("'", "'\''") & "'"))
                Using p As Process = Process.Start(New ProcessStartInfo("ffmpeg", String.Format("-loglevel error -f concat -safe 0 -i ""{0}"" -y ""{1}""", list, joined)) With {.UseShellExecute = False, .CreateNoWindow = True})
                    p.WaitForExit()
                End Using
                For Each f As String In recordPieces.Concat({list, recordPath})
                    IO.File.Delete(f)
                Next
                IO.File.Move(joined, recordPath)
                recordPieces.Clear()
            End If
        End Sub

        Private Sub EndCapture()
            Dim p As Process = ffmpeg
            ffmpeg = Nothing
            If p IsNot Nothing Then
                Try
                    p.StandardInput.Write("q")
                    p.StandardInput.Close()
                    If Not p.WaitForExit(3000) Then p.Kill()
                    reader.Join(3000)
                Catch
                End Try
            End If
            EndEncoder()
        End Sub

        Private Sub ReadLevels(ByVal p As Process)
            Dim buffer(44100 * 4 \ 10 - 1) As Byte
            Dim s As IO.Stream = p.StandardOutput.BaseStream
            Try
                Do
                    Dim n As Integer = 0
                    While n < buffer.Length
                        Dim r As Integer = s.Read(buffer, n, buffer.Length - n)
                        If r <= 0 Then
                            Feed(buffer, n)
                            Return
                        End If
                        n += r
                    End While
                    Dim e As New VUMeterValueChangeEventArgs
                    For i As Integer = 0 To n - 4 Step 4
                        e.nPeakLeft = Math.Max(e.nPeakLeft, CShort(Math.Min(32767, Math.Abs(CInt(BitConverter.ToInt16(buffer, i))))))
                        e.nPeakRight = Math.Max(e.nPeakRight, CShort(Math.Min(32767, Math.Abs(CInt(BitConverter.ToInt16(buffer, i + 2))))))
                    Next
                    If IsHandleCreated AndAlso Not IsDisposed Then BeginInvoke(Sub() RaiseEvent VUMeterValueChange(Me, e))
                    Feed(buffer, n)
                Loop
            Catch
            End Try
        End Sub

        Private Sub Feed(ByVal buffer As Byte(), ByVal n As Integer)
            SyncLock recordPieces
                If encoder IsNot Nothing Then encoder.StandardInput.BaseStream.Write(buffer, 0, n)
            End SyncLock
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            Me.Stop()
            MyBase.Dispose(disposing)
        End Sub

    End Class

    Public Class CoreAudioDevicesManager
        Private ReadOnly owner As AudioSoundRecorder
        Private enumerated As List(Of String())
        Private defaultRender As Integer = 0
        Public ReadOnly Property Volumes As New Dictionary(Of Integer, Single)
        ''' <summary>Every DefaultSet call as "role:index", for whoever needs to see the switches.</summary>
        Public ReadOnly Property DefaultSetCalls As New List(Of String)

        Friend Sub New(ByVal owner As AudioSoundRecorder)
            Me.owner = owner
        End Sub

        Public Function [Enum](ByVal state As enumCoreAudioDeviceStates) As enumErrorCodes
            enumerated = New List(Of String())(owner.Render)
            Return enumErrorCodes.ERR_NOERROR
        End Function

        Public Function CountGet(ByVal flow As enumCoreAudioDataFlows, ByRef count As Integer) As enumErrorCodes
            count = If(enumerated Is Nothing, 0, enumerated.Count)
            Return enumErrorCodes.ERR_NOERROR
        End Function

        Public Function DescGet(ByVal flow As enumCoreAudioDataFlows, ByVal index As Integer, ByVal name As enumCoreAudioDeviceNames) As String
            If enumerated Is Nothing OrElse index < 0 OrElse index >= enumerated.Count Then Return ""
            Return enumerated(index)(CInt(name))
        End Function

        Public Function MasterVolumeSet(ByVal flow As enumCoreAudioDataFlows, ByVal index As Integer, ByVal scale As enumVolumeScales, ByVal volume As Single) As enumErrorCodes
            Volumes(index) = volume
            Return enumErrorCodes.ERR_NOERROR
        End Function

        Public Function DefaultGet(ByVal flow As enumCoreAudioDataFlows, ByVal role As enumCoreAudioRoles, ByRef index As Short) As enumErrorCodes
            index = CShort(defaultRender)
            Return enumErrorCodes.ERR_NOERROR
        End Function

        Public Function DefaultSet(ByVal flow As enumCoreAudioDataFlows, ByVal role As enumCoreAudioRoles, ByVal index As Integer) As enumErrorCodes
            DefaultSetCalls.Add(role.ToString() & ":" & index)
            If enumerated Is Nothing OrElse index < 0 OrElse index >= enumerated.Count Then Return enumErrorCodes.ERR_INVALID_DEVICE
            defaultRender = index
            Return enumErrorCodes.ERR_NOERROR
        End Function
    End Class

    Public Class DisplayVUMeterClass
        Public Function Create(ByVal hWnd As IntPtr) As enumErrorCodes
            Return enumErrorCodes.ERR_NOERROR
        End Function
    End Class

    ''' <summary>Bars drawn as child controls of the window whose handle is given.</summary>
    Public Class GraphicBarsManagerClass

        Private Class Bar
            Inherits Control
            Public Settings As GRAPHIC_BAR_SETTINGS
            Public Min As Integer, Max As Integer = 32767, Value As Integer
            Public Sub New()
                SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.UserPaint, True)
                BackColor = Color.Black
            End Sub
            Protected Overrides Sub OnPaint(e As PaintEventArgs)
                Dim share As Double = If(Max > Min, (Value - Min) / CDbl(Max - Min), 0)
                Dim r As Rectangle = If(Settings.nOrientation = enumGraphicBarOrientations.BarHorizontal,
                    New Rectangle(0, 0, CInt(Width * share), Height),
                    New Rectangle(0, Height - CInt(Height * share), Width, CInt(Height * share)))
                e.Graphics.FillRectangle(Brushes.LimeGreen, r)
            End Sub
        End Class

        Public Function Create(ByVal hWndParent As IntPtr, ByVal left As Integer, ByVal top As Integer, ByVal width As Integer, ByVal height As Integer) As IntPtr
            Dim parent As Control = Control.FromHandle(hWndParent)
            If parent Is Nothing Then Return IntPtr.Zero
            Dim b As New Bar With {.Bounds = New Rectangle(left, top, width, height)}
            parent.Controls.Add(b)
            b.BringToFront()
            Return b.Handle
        End Function

        Private Function Find(ByVal handle As IntPtr) As Bar
            Return TryCast(Control.FromHandle(handle), Bar)
        End Function

        Public Function SetRange(ByVal handle As IntPtr, ByVal min As Integer, ByVal max As Integer) As enumErrorCodes
            Dim b As Bar = Find(handle)
            If b Is Nothing Then Return enumErrorCodes.ERR_GENERIC
            b.Min = min : b.Max = max
            Return enumErrorCodes.ERR_NOERROR
        End Function

        Public Function GetGraphicalSettings(ByVal handle As IntPtr, ByRef settings As GRAPHIC_BAR_SETTINGS) As enumErrorCodes
            Dim b As Bar = Find(handle)
            If b Is Nothing Then Return enumErrorCodes.ERR_GENERIC
            settings = b.Settings
            Return enumErrorCodes.ERR_NOERROR
        End Function

        Public Function SetGraphicalSettings(ByVal handle As IntPtr, ByVal settings As GRAPHIC_BAR_SETTINGS) As enumErrorCodes
            Dim b As Bar = Find(handle)
            If b Is Nothing Then Return enumErrorCodes.ERR_GENERIC
            b.Settings = settings
            Return enumErrorCodes.ERR_NOERROR
        End Function

        Public Function SetValue(ByVal handle As IntPtr, ByVal value As Integer) As enumErrorCodes
            Dim b As Bar = Find(handle)
            If b Is Nothing Then Return enumErrorCodes.ERR_GENERIC
            b.Value = value
            b.Invalidate()
            Return enumErrorCodes.ERR_NOERROR
        End Function

        ''' <summary>The value a bar shows now.</summary>
        Public Function GetValue(ByVal handle As IntPtr) As Integer
            Dim b As Bar = Find(handle)
            Return If(b Is Nothing, 0, b.Value)
        End Function
    End Class

End Namespace
