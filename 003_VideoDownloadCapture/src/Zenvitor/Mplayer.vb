' Launches a separate player executable with a command line built from media, effect, subtitle,
' audio and crop settings, then controls it by writing slave-mode text commands to its standard
' input. Play runs the process and reads its output and error streams asynchronously, so the
' handler runs on another thread. The handler fills a shared log (guarded by a lock) and records
' screenshot file names for Screenshot. One of the CreatMplayerArguments overloads must run before
' Play, since Play only uses the stored argument string. PlayStatus and isMute are tracked locally
' from the commands sent, not read back from the player.
Imports System.Threading
Namespace Zenvitor
Public Class Mplayer
    Public Enum MediaFileType
        BothVideoAndAudio
        VideoOnly
        AudioOnly
        Invalid
    End Enum
    Public Enum MediaStatus
        Playing
        Paused
        Stopped
    End Enum
    Public Event TakeScreenshot(fileName As String)
    Public Event StartPlaying()
    Public Event StopPlaying()
    Public Event PausePlaying()
    Public Event SeekToSeconds(sender As Object, secs As Integer)
    Public Event MplayerHasExited()
    Public Property PlayStatus As MediaStatus = MediaStatus.Stopped
    Public Property isMute As Boolean = False
    Public Property MediaType As MediaFileType = MediaFileType.BothVideoAndAudio
    Public Property VO As VideoOutputDevice = VideoOutputDevice.GL
    Public Enum VideoOutputDevice
        GL
        GL2
        Direct3D
        DirectX
    End Enum
    ''' <summary>
    ''' Holds the argument line of each Play plus each non-status output line. Output and error
    ''' handlers can append at the same time, so every append takes log_lock.
    ''' </summary>
    Public Property LogOutputData As Text.StringBuilder
    Private p As Process = Nothing
    Private ReadOnly log_lock As New Object
    Private player_path As String = Application.StartupPath + "\ZenvitorPlayer.dll"
    Private player_handle As IntPtr
    Public Property full_name As String = String.Empty
    Private player_arguments As String = String.Empty
    ''' <summary>
    ''' Written by the output handler thread and read by Screenshot after its wait. Empty means no
    ''' screenshot file name has been seen since the last request.
    ''' </summary>
    Private last_screenshot_filename As String = String.Empty
    ''' <summary>
    ''' Template whose {vo}, {volume}, {wid} and {file} placeholders are filled by both
    ''' CreatMplayerArguments overloads. -slave makes the player take commands from standard input,
    ''' which WriteCommand depends on.
    ''' </summary>
    Private player_basic_args As String = " -nocache -noconfig all -noautosub  -nomouseinput  -nokeepaspect -quiet -slave -framedrop  -priority abovenormal -osdlevel 0 -vf-add screenshot,scale -vo {vo} -ao dsound -volume {volume} -wid {wid} {file}"
    Public Sub New(Handle As IntPtr)
        player_handle = Handle
        LogOutputData = New Text.StringBuilder
    End Sub
    Public Sub CreatMplayerArguments(MI As MediaInfoWrapper.MediaInfo, Optional Volume As Integer = 100)
        full_name = MI.General(0).CompleteName
        ' IntPtr.ToString gives the window handle in decimal, so a handle of 0x1234 becomes "-wid
        ' 4660". The file name is wrapped in quotes so paths with spaces stay one argument. Volume
        ' is an Integer passed to Replace, so it is converted to text.
        player_arguments = player_basic_args.Replace("{wid}", player_handle.ToString).Replace("{file}", """" + full_name + """").Replace("{vo}", getVO()).Replace("{volume}", Volume)
    End Sub
    Private Function getVO() As String
        Select Case VO
            Case VideoOutputDevice.GL : Return "gl:nomanyfmts"
            Case VideoOutputDevice.GL2 : Return "gl2"
            Case VideoOutputDevice.Direct3D : Return "direct3d"
            Case VideoOutputDevice.DirectX : Return "directx"
        End Select
        ' Reached only for a VO value outside the four enum members, which falls back to plain
        ' "gl".
        Return "gl"
    End Function
    ''' <summary>
    ''' Builds the full command line as base template + effects + subtitles + crop + audio.
    ''' player_arguments is assigned only on the last step, so an exception leaves the previous
    ''' arguments in place and is only logged.
    ''' </summary>
    Public Sub CreatMplayerArguments(MI As MediaInfoWrapper.MediaInfo, Effect As EffectInfo, Subtitle As SubtitleInfo, Audio As AudioInfo, Crop As CropInfo, Optional UseCrop As Boolean = False, Optional Volume As Integer = 100)
        Try
            full_name = MI.General(0).CompleteName

            Dim audiostr = ""
            If Not Audio.Enable Then
                audiostr = " -nosound "
            Else
                If Audio.UseAudioID Then
                    ' With a single audio track no -aid is emitted, so the player's default track
                    ' is used. A disabled audio setting always yields -nosound.
                    If Audio.Count > 1 Then 'only more than 1 audio
                        audiostr = " -aid " + CStr(Audio.AudioID)
                    End If
                End If
            End If

            Dim EffectStr = ""
            If Effect.Enabled Then
                ' The invariant culture keeps decimal points as ".", so an audio delay of 0.5 is
                ' written "0.5" on any system locale.
                EffectStr = String.Format(Globalization.CultureInfo.InvariantCulture, " -contrast {0} -brightness {1} -saturation {2} -delay {3}", Effect.Contrast, Effect.Brightness, Effect.Saturation, Effect.AudioDelay)
            End If

            Dim CropStr = ""
            ' -vf crop=w:h:x:y  
            If UseCrop Then
                ' Crop is applied only when both the UseCrop argument and Crop.Enabled are true.
                ' For example, 640, 360, 0, 60 gives " -vf crop=640:360:0:60 ".
                If Crop.Enabled Then
                    CropStr = String.Format(" -vf crop={0}:{1}:{2}:{3} ", Crop.Width, Crop.Height, Crop.Left, Crop.Top)
                End If
            End If

            Dim SubTitleStr = ""
            ' Backslashes become forward slashes, so C:\Fonts\a.ttf is passed as C:/Fonts/a.ttf.
            Dim font_path = Subtitle.FontPath.Replace("\", "/")
            If Subtitle.Enabled Then
                If Not Subtitle.UseSubtitleID Then
                    If Subtitle.SubtitleFile <> "" Then
                        Dim filename = Subtitle.SubtitleFile.Replace("\", "/")
                        SubTitleStr = String.Format(Globalization.CultureInfo.InvariantCulture, " -subfont-autoscale 3 -sub ""{0}"" -font ""{1}"" -subcp cp{2} -subfont-text-scale {3} -subdelay {4} -subpos {5}", filename, font_path, Subtitle.Encoding, Subtitle.Size, Subtitle.Delay, Subtitle.Pos)
                    Else
                        ' No external file and no ID selected, so only the font and code page are
                        ' set.
                        SubTitleStr = String.Format(" -font ""{0}"" -subcp cp{1} ", Subtitle.FontPath.Replace("\", "/"), Subtitle.Encoding)
                    End If
                Else '固定字幕+内存字幕
                    SubTitleStr = String.Format(Globalization.CultureInfo.InvariantCulture, " -subfont-autoscale 3 -sid ""{0}"" -font ""{1}"" -subcp cp{2} -subfont-text-scale {3} -subdelay {4} -subpos {5}", Subtitle.SubtitleID, font_path, Subtitle.Encoding, Subtitle.Size, Subtitle.Delay, Subtitle.Pos)
                End If
            Else
                ' Even with subtitles disabled, font, code page and scale are still passed so a
                ' later sub_visibility or sub_demux command can show them.
                SubTitleStr = String.Format(Globalization.CultureInfo.InvariantCulture, " -subfont-autoscale 3 -font ""{0}"" -subcp cp{1} -subfont-text-scale {2} ", font_path, Subtitle.Encoding, Subtitle.Size)
            End If

            Dim Source_argument = player_basic_args.Replace("{wid}", player_handle.ToString).Replace("{file}", """" + full_name + """").Replace("{vo}", getVO()).Replace("{volume}", Volume)
            player_arguments = Source_argument + EffectStr + SubTitleStr + CropStr + audiostr
        Catch ex As Exception
            log(ex.ToString, True)
        End Try
    End Sub
    Public ReadOnly Property HasExited As Boolean
        Get
            ' A missing process counts as exited, so Screenshot returns at once before any Play.
            If p IsNot Nothing Then
                If p.HasExited Then
                    Return True
                Else
                    Return False
                End If
            Else
                Return True
            End If
        End Get
    End Property
    ''' <summary>
    ''' Start play media with arguments
    ''' </summary>
    Public Sub Play()
        Try
            SyncLock log_lock
                LogOutputData.Append(player_arguments + vbCrLf)
            End SyncLock
            ' Any earlier process is killed and disposed first, without raising MplayerHasExited.
            ReleaseProcess()
            p = New Process
            With p.StartInfo
                .FileName = player_path
                .Arguments = player_arguments
                .CreateNoWindow = True
                ' UseShellExecute must be False for the stream redirection below. Redirected
                ' standard input is what WriteCommand writes to.
                .UseShellExecute = False
                .RedirectStandardError = True
                .RedirectStandardOutput = True
                .RedirectStandardInput = True
                ' Screenshots are written relative to this directory, which is why the output
                ' handler prefixes found file names with the same path.
                .WorkingDirectory = Config.UserAppDataPath
            End With
            isMute = False
            p.Start()
            RaiseEvent StartPlaying()
            With p
                ' Handlers are attached before BeginErrorReadLine/BeginOutputReadLine, and lines
                ' are only delivered after those calls, so no output is missed.
                AddHandler .OutputDataReceived, AddressOf HandleMediaPlayerOutputDataReceived
                AddHandler .ErrorDataReceived, AddressOf HandleMediaPlayerOutputDataReceived
                .PriorityClass = ProcessPriorityClass.Normal
                .BeginErrorReadLine()
                .BeginOutputReadLine()
            End With
            PlayStatus = MediaStatus.Playing
        Catch ex As Exception
            log(ex.ToString, True)
        End Try
    End Sub

    Private Sub HandleMediaPlayerOutputDataReceived(sender As Object, e As DataReceivedEventArgs)
        Try
            If Not e.Data Is Nothing Then
                Dim output As String = e.Data.ToString()
                ' Lines starting with "A:" are kept out of the log. Every other line is appended.
                If Tools.regGet(output, "^A:") = "" Then
                    SyncLock log_lock
                        LogOutputData.Append(output + vbCrLf)
                    End SyncLock
                End If
                ' A line wrapped in *** markers that also contains a name like shot0001.png is
                ' taken as a finished screenshot. Its full path under Config.UserAppDataPath
                ' becomes last_screenshot_filename.
                If Tools.regGet(output, "\*\*\*[\s\w\'\.]+\*\*\*") <> "" Then
                    Dim filename = Tools.regGet(output, "shot[\d]+.png")
                    If filename <> "" Then
                        filename = Config.UserAppDataPath + "\" + filename
                        last_screenshot_filename = filename
                    End If
                End If
            End If
        Catch ex As Exception
            log(ex.ToString, True)
        End Try

    End Sub

    ''' <summary>
    ''' Does nothing when no process exists. Only IOException is caught, so other stream errors
    ''' reach the caller.
    ''' </summary>
    Private Sub WriteCommand(command As String)
        If p IsNot Nothing Then
            Try
                p.StandardInput.WriteLine(command)
                p.StandardInput.Flush()
            Catch ex As IO.IOException
                log(ex.ToString, True)
            End Try
        End If
    End Sub
    Private Sub ReleaseProcess()
        If p Is Nothing Then Return
        Try
            If Not p.HasExited Then p.Kill()
        Catch ex As Exception
            log(ex.ToString, True)
        End Try
        p.Dispose()
        p = Nothing
    End Sub
    ''' <summary>
    ''' Unlike ReleaseProcess, this raises MplayerHasExited and always clears p, even when no
    ''' process existed.
    ''' </summary>
    Private Sub KillMplayer()
        Try

            If p IsNot Nothing Then
                If Not p.HasExited Then p.Kill()
                p.Dispose()
            End If
            p = Nothing
            RaiseEvent MplayerHasExited()
        Catch ex As Exception
            log(ex.ToString, True)
        End Try
    End Sub
    ''' <summary>
    ''' Seek to specific place
    ''' </summary>
    Public Sub SetSeek(value As Integer, total As Integer, Optional seekAsPercent As Boolean = True)
        ' Converts the position to a percentage, for example value 30 of total 120 gives 25 and
        ' sends "seek 25 1". A total of 0 yields a non-finite Double instead of an exception.
        Dim percent = value / total * 100
        seekAsPercent = True
        If seekAsPercent Then
            WriteCommand((String.Format(Globalization.CultureInfo.InvariantCulture, "seek {0} {1}", percent, 1)))
        Else
            WriteCommand((String.Format("seek {0} {1}", value, 2)))
        End If
        ' Listeners receive the raw value, not the percentage.
        RaiseEvent SeekToSeconds(Me, value)
        If PlayStatus = MediaStatus.Paused Then
            PlayStatus = MediaStatus.Playing
        End If
    End Sub
    ''' <summary>
    ''' Let media player pause.
    ''' </summary>
    Public Sub Pause()
        WriteCommand("pause ")
        ' A toggle: any status other than Playing, including Stopped, becomes Playing.
        If PlayStatus = MediaStatus.Playing Then
            PlayStatus = MediaStatus.Paused
        Else
            PlayStatus = MediaStatus.Playing
        End If
        RaiseEvent PausePlaying()
    End Sub
    ''' <summary>
    ''' Let media player stop.
    ''' </summary>
    Public Sub [Stop]()
        Try
            WriteCommand("stop")
            PlayStatus = MediaStatus.Stopped
            ' KillMplayer sets p to Nothing, so the Finally retry runs only when KillMplayer
            ' failed before reaching that step.
            KillMplayer()
            RaiseEvent StopPlaying()
        Catch ex As Exception
            log(ex.ToString, True)
        Finally '防止mplayer自己已退出，但Stop中出现错误无法杀进程
            If p IsNot Nothing Then KillMplayer()
        End Try
    End Sub
    Public Sub Quit()
        WriteCommand("quit")
        PlayStatus = MediaStatus.Stopped
        KillMplayer()
    End Sub
    ''' <summary>
    ''' Mute
    ''' </summary>
    Public Sub SetMute()
        ' The explicit 0/1 argument keeps the player's mute state matched to isMute instead of
        ' relying on a bare toggle.
        If isMute Then
            WriteCommand("mute 0")
            isMute = False
        Else
            WriteCommand("mute 1")
            isMute = True
        End If
        If PlayStatus = MediaStatus.Paused Then
            PlayStatus = MediaStatus.Playing
        End If
    End Sub
    ''' <summary>
    ''' Set volume.0-100
    ''' </summary>
    Public Sub SetVolume(volume As Integer)
        ' The trailing 1 makes the value absolute rather than relative. Changing volume also
        ' clears the local mute flag.
        WriteCommand(String.Format("volume {0} 1", volume))
        isMute = False
        If PlayStatus = MediaStatus.Paused Then
            PlayStatus = MediaStatus.Playing
        End If
    End Sub
    ''' <summary>
    ''' Like the other setters here, a paused status is changed to Playing after the command is
    ''' sent.
    ''' </summary>
    Public Sub SetImageContrast(contrast As Integer)
        WriteCommand(String.Format("contrast {0} 1", contrast))
        If PlayStatus = MediaStatus.Paused Then
            PlayStatus = MediaStatus.Playing
        End If
    End Sub
    Public Sub SetImageBrightness(brightness As Integer)
        WriteCommand(String.Format("brightness {0} 1", brightness))
        If PlayStatus = MediaStatus.Paused Then
            PlayStatus = MediaStatus.Playing
        End If
    End Sub

    Public Sub SetAudioDelay(secs As Double)
        WriteCommand(String.Format(Globalization.CultureInfo.InvariantCulture, "audio_delay {0} 1", secs))
        If PlayStatus = MediaStatus.Paused Then
            PlayStatus = MediaStatus.Playing
        End If
    End Sub

    Public Sub SetImageSaturation(saturation As Integer)
        WriteCommand(String.Format("saturation {0} 1", saturation))
        If PlayStatus = MediaStatus.Paused Then
            PlayStatus = MediaStatus.Playing
        End If
    End Sub
    ''' <summary>
    ''' The subtitle commands leave PlayStatus untouched.
    ''' </summary>
    Public Sub SubtitleDelay(delay As Integer)
        WriteCommand("sub_delay " & delay & " 1")
    End Sub
    Public Sub SubtitleSize(size As Integer)
        WriteCommand("sub_scale " & size & " 1")
    End Sub
    Public Sub SubtitlePosition(position As Integer)
        WriteCommand("sub_pos " & position & " ")
    End Sub
    Public Sub SetSubtitleID(id As Integer)
        WriteCommand("sub_demux " & id & " ")
    End Sub
    Public Sub CloseSubtitle()
        WriteCommand("sub_visibility 0")
    End Sub
    Public Sub OpenSubtitle()
        WriteCommand("sub_visibility 1")
    End Sub
    ''' <summary>
    ''' Return the screenshot filename.
    ''' </summary>
    Public Function Screenshot() As String
        ' Clears the previous name, asks for a screenshot and waits one second for the output
        ' thread to report the file. If no matching line arrives in time, the empty string is
        ' returned.
        If Not HasExited Then
            last_screenshot_filename = ""
            WriteCommand("screenshot 0 ")
            Thread.Sleep(1000)
            Return last_screenshot_filename
        Else
            Return ""
        End If
    End Function
End Class
End Namespace
