Namespace Converter
    ''' <summary>
    ''' One file of the convert list, and the conversion itself: the preset's options become a command
    ''' line for ZenvitorAC.dll (ffmpeg), whose "time=" lines give the progress.
    ''' </summary>
    Public Class ConvertItem
        Public Property FullName As String
        ''' <summary>Length of the source in seconds (from MediaInfo).</summary>
        Public Property Duration As Double
        Public Property Trim As New VDC.TrimInfo
        Public Property Status As ConvertStatus = ConvertStatus.Waitting
        Public Property Progress As Integer
        Public Property OutputFullName As String = ""
        Public Event StatusChanged(ByVal sender As ConvertItem)

        Private p As Process = Nothing

        Public Sub New(ByVal _fullName As String)
            FullName = _fullName
            Dim mi As New MediaInfoWrapper.MediaInfo(_fullName)
            If mi.GeneralCount > 0 Then Duration = Val(mi.General(0).PlayTime) / 1000
            Trim.EndTime = CInt(Math.Ceiling(Duration))
        End Sub

        ''' <summary>The ffmpeg name of a codec named in profiles.xml.</summary>
        Public Shared Function EncoderName(ByVal codec As String) As String
            Select Case codec.ToUpper
                Case "H264" : Return "libx264"
                Case "XVID" : Return "libxvid"
                Case "MPEG2" : Return "mpeg2video"
                Case "MPEG1" : Return "mpeg1video"
                Case "MP3" : Return "libmp3lame"
                Case "WMA" : Return "wmav2"
                Case "VORBIS" : Return "libvorbis"
                Case "PCM" : Return "pcm_s16le"
                Case "ADPCM" : Return "adpcm_ima_amv"
                Case Else : Return codec.ToLower
            End Select
        End Function

        ''' <summary>The output options of a preset: codecs, size, frame rate, bit rates, channels, sample rate; and Options' CPU core number as ffmpeg's threads (0: ffmpeg's choice).</summary>
        Public Shared Function PresetArguments(ByVal profile As Profile.ProfileInfo, ByVal preset As Profile.Preset) As String
            Dim args As String = If(Config.ConvertCpuCoreNumber > 0, " -threads " & Config.ConvertCpuCoreNumber, "")
            If profile.Format = "Audio" Then
                args &= " -vn"
            Else
                args &= " -c:v " & EncoderName(preset.VideoCodec)
                If preset.VideoWidth > 0 AndAlso preset.VideoHeight > 0 Then args &= String.Format(" -s {0}x{1}", preset.VideoWidth, preset.VideoHeight)
                If IsNumeric(preset.VideoFrameRate) Then args &= " -r " & preset.VideoFrameRate
                If IsNumeric(preset.VideoBitRate) Then args &= " -b:v " & preset.VideoBitRate & "k"
                If preset.VideoCodec = "AMV" Then args &= " -strict -1 -block_size " & 22050 \ CInt(Val(preset.VideoFrameRate))
            End If
            If Not preset.AudioEnable AndAlso profile.Format <> "Audio" Then Return args & " -an"
            args &= " -c:a " & EncoderName(preset.AudioCodec)
            Select Case preset.AudioChannels
                Case "Mono" : args &= " -ac 1"
                Case "Stereo" : args &= " -ac 2"
                Case "Auto", "", Nothing
                Case Else : args &= " -ac 6"
            End Select
            If IsNumeric(preset.AudioSimpleRate) Then args &= " -ar " & preset.AudioSimpleRate
            If IsNumeric(preset.AudioBitRate) Then args &= " -b:a " & preset.AudioBitRate & "k"
            Return args
        End Function

        ''' <summary>
        ''' The whole command line for this file: trim from Trim, the preset's options and, when
        ''' limitSeconds is above 0, an output no longer than that.
        ''' </summary>
        Public Function Arguments(ByVal profile As Profile.ProfileInfo, ByVal preset As Profile.Preset, ByVal limitSeconds As Double) As String
            Dim args As String = ""
            If Trim.Enabled Then args = " -ss " & Trim.StartTime
            args &= String.Format(" -i ""{0}""", FullName)
            Dim t As Double = If(limitSeconds > 0, limitSeconds, If(Trim.Enabled, Trim.EndTime - Trim.StartTime, 0))
            If t > 0 Then args &= " -t " & t.ToString(Globalization.CultureInfo.InvariantCulture)
            Return args & PresetArguments(profile, preset) & String.Format(" -y ""{0}""", OutputFullName)
        End Function

        ''' <summary>Seconds of output this file gives: its length, or the trimmed part.</summary>
        Public ReadOnly Property OutputDuration As Double
            Get
                Return If(Trim.Enabled, Math.Min(Trim.EndTime, Duration) - Trim.StartTime, Duration)
            End Get
        End Property

        ''' <summary>
        ''' Merges the files of info into one output: each input is scaled to the preset's size (the
        ''' first file's when the preset keeps the size) at one frame rate and joined by ffmpeg's concat filter; each file
        ''' must have a sound track.
        ''' </summary>
        Public Shared Function MergeArguments(ByVal info As VDC.VideoMergeInfo, ByVal output As String, ByVal limitSeconds As Double) As String
            Dim args As String = "", filter As String = "", n As Integer = info.FullName.Count
            Dim audioOnly As Boolean = info.Profile.Format = "Audio"
            Dim w As Integer = info.Preset.VideoWidth, h As Integer = info.Preset.VideoHeight
            If Not audioOnly AndAlso (w = 0 OrElse h = 0) Then
                Dim mi As New MediaInfoWrapper.MediaInfo(info.FullName(0).ToString)
                w = CInt(Val(mi.Video(0).Width)) : h = CInt(Val(mi.Video(0).Height))
            End If
            ' The files' frame rates may differ: they are joined at the preset's rate, or 25 when it has none.
            Dim rate As String = If(IsNumeric(info.Preset.VideoFrameRate), info.Preset.VideoFrameRate, "25")
            For i As Integer = 0 To n - 1
                args &= String.Format(" -i ""{0}""", info.FullName(i))
                If Not audioOnly Then
                    filter &= String.Format("[{0}:v]scale={1}:{2},setsar=1,fps={3}[v{0}];", i, w, h, rate)
                End If
            Next
            For i As Integer = 0 To n - 1
                If Not audioOnly Then filter &= String.Format("[v{0}]", i)
                filter &= String.Format("[{0}:a]", i)
            Next
            If audioOnly Then
                filter &= String.Format("concat=n={0}:v=0:a=1[a]", n)
                args &= String.Format(" -filter_complex ""{0}"" -map ""[a]""", filter)
            Else
                filter &= String.Format("concat=n={0}:v=1:a=1[v][a]", n)
                args &= String.Format(" -filter_complex ""{0}"" -map ""[v]"" -map ""[a]""", filter)
            End If
            If limitSeconds > 0 Then args &= " -t " & limitSeconds.ToString(Globalization.CultureInfo.InvariantCulture)
            Return args & PresetArguments(info.Profile, info.Preset) & String.Format(" -y ""{0}""", output)
        End Function

        ''' <summary>A free name for the output: folder\name.ext, or name (n).ext when that exists.</summary>
        Public Shared Function GetOutputName(ByVal folder As String, ByVal inputFullName As String, ByVal extension As String) As String
            Dim name As String = IO.Path.GetFileNameWithoutExtension(inputFullName)
            Dim result As String = IO.Path.Combine(folder, name & "." & extension)
            Dim i As Integer = 1
            While IO.File.Exists(result)
                result = IO.Path.Combine(folder, String.Format("{0} ({1}).{2}", name, i, extension))
                i += 1
            End While
            Return result
        End Function

        ''' <summary>
        ''' Runs the conversion and waits for its end; Status becomes Converting, then Complete, or
        ''' Error when the tool fails. AMV output has its header patched.
        ''' </summary>
        Public Sub Convert(ByVal args As String, ByVal totalSeconds As Double)
            SetStatus(ConvertStatus.Converting)
            Progress = 0
            Try
                p = New Process
                With p.StartInfo
                    .FileName = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, Func.FFMpegName)
                    .Arguments = args
                    .UseShellExecute = False
                    .RedirectStandardError = True
                    .RedirectStandardOutput = True
                    .CreateNoWindow = True
                End With
                log(Func.FFMpegName & args, True)
                AddHandler p.ErrorDataReceived, Sub(s, e)
                                                    Dim t As String = regGet(If(e.Data, ""), "time=[\d\:\.]+").Replace("time=", "")
                                                    If t <> "" AndAlso totalSeconds > 0 Then
                                                        Progress = CInt(Math.Min(99, FormatTimeFromHHMMSSToSeconds(t) * 100 / totalSeconds))
                                                        RaiseEvent StatusChanged(Me)
                                                    End If
                                                End Sub
                p.Start()
                p.BeginErrorReadLine()
                p.WaitForExit()
                Dim ok As Boolean = p.ExitCode = 0 AndAlso IO.File.Exists(OutputFullName)
                p.Close()
                If Status <> ConvertStatus.Converting Then Return
                If ok AndAlso OutputFullName.ToLower.EndsWith(".amv") Then Update_AMV_Header.UpdateHeader(OutputFullName)
                If ok Then Progress = 100
                SetStatus(If(ok, ConvertStatus.Complete, ConvertStatus.Error))
            Catch ex As Exception
                log(ex.ToString, True)
                SetStatus(ConvertStatus.Error)
            Finally
                p = Nothing
            End Try
        End Sub

        ''' <summary>Ends a running conversion; the file waits to be converted again.</summary>
        Public Sub StopConverting()
            Try
                SetStatus(ConvertStatus.Waitting)
                If p IsNot Nothing AndAlso Not p.HasExited Then p.Kill()
            Catch ex As Exception
                log(ex.ToString, True)
            End Try
        End Sub

        Private Sub SetStatus(ByVal s As ConvertStatus)
            Status = s
            RaiseEvent StatusChanged(Me)
        End Sub
    End Class
End Namespace
