' Builds a command line for an external player executable, starts it as a hidden child process
' that draws into a given window handle, and then controls it by writing text commands to its
' standard input. One of the CreatMplayerArguments overloads must run before Play, because Play
' launches with whatever argument string they last stored. Output and error lines arrive on
' background threads. They are appended to LogOutputData under a lock and scanned for the name of
' a saved screenshot. PlayStatus and isMute are tracked locally from the commands sent, not read
' back from the player, and KillMplayer ends and clears the process so later commands are dropped.
Imports System.ComponentModel
Imports System.Windows.Forms
Namespace VDC
Public Class Mplayer
    ' Fields
    Private p As Process = Nothing
    Private player_path As String = Application.StartupPath & "\ZenvitorPlayer.dll"
    ''' <summary>
    ''' Window handle given to the constructor; its numeric value fills {wid} so the player renders
    ''' into that window.
    ''' </summary>
    Private player_handle As IntPtr
    Public Property full_name As String = String.Empty  '正在播放的文件全名(含路径)
    Private player_arguments As String = String.Empty
    Private last_screenshot_filename As String = String.Empty
    ''' <summary>
    ''' Template for every launch; {vo}, {volume}, {wid} and {file} are filled by plain string
    ''' replacement. -slave makes the player read commands from standard input, which WriteCommand
    ''' relies on, and -vf-add screenshot is what the screenshot command depends on.
    ''' </summary>
    Private player_basic_args As String = " -nocache -noconfig all -noautosub  -nomouseinput  -nokeepaspect -quiet -slave -framedrop  -priority abovenormal -osdlevel 0 -vf-add screenshot,scale -vo {vo} -ao dsound -volume {volume} -wid {wid} {file}"

    '定义播放器状态
    Enum MediaStatus
        Playing
        Paused
        Stopped
    End Enum
    Enum MediaFileType
        BothVideoAndAudio 'both
        VideoOnly 'video
        AudioOnly 'audio
        Invalid
    End Enum

    Enum VideoOutputDevice
        GL
        GL2
        Direct3D
        DirectX
    End Enum

    '定义输出接口
    ' Events
    Public Event TakeScreenshot(ByVal fileName As String)
    Public Event StartPlaying()
    Public Event StopPlaying()
    Public Event PausePlaying()
    Public Event SeekToSeconds(ByVal sender As Object, ByVal secs As Integer)
    Public Event MplayerHasExited()

    ''' <summary>
    ''' Set by Play, Stop and Quit and toggled or reset by the command methods; never read from the
    ''' player.
    ''' </summary>
    Public Property PlayStatus As MediaStatus = MediaStatus.Stopped
    Public Property isMute As Boolean = False
    Public Property MediaType As MediaFileType = MediaFileType.BothVideoAndAudio
    Public Property VO As VideoOutputDevice = VideoOutputDevice.GL

    '用于记录日志,便于出错时分析
    Property LogOutputData As Text.StringBuilder


    '生成命令参数
    Public Sub CreatMplayerArguments(MI As MediaInfoWrapper.MediaInfo, Optional Volume As Integer = 100)
        ' Only the first General track's CompleteName is used, and the path is wrapped in double
        ' quotes so spaces survive. Volume is an Integer converted to text by Replace, so 80 gives
        ' -volume 80.
        full_name = MI.General(0).CompleteName
        player_arguments = player_basic_args.Replace("{wid}", player_handle.ToString).Replace("{file}", """" & full_name & """").Replace("{vo}", getVO()).Replace("{volume}", Volume)
    End Sub

    '生成命令参数
    Public Sub CreatMplayerArguments(MI As MediaInfoWrapper.MediaInfo, Effect As EffectInfo, Subtitle As SubtitleInfo, Audio As AudioInfo, Crop As CropInfo, Optional UseCrop As Boolean = False, Optional Volume As Integer = 100)
        ' Appends optional audio, image, subtitle and crop switches to the same base string; any
        ' exception is logged and player_arguments keeps its previous value, since it is assigned
        ' only at the end.
        Try
            full_name = MI.General(0).CompleteName

            '####################音频#####################
            Dim AudioArgs As String = ""
            If Not Audio.Enable Then
                AudioArgs = " -nosound "
            Else
                If Audio.UseAudioID Then
                    ' A track id is passed only when the caller asks for one and the file has more
                    ' than one audio track; otherwise the player picks its default.
                    If Audio.Count > 1 Then
                        AudioArgs = " -aid " & Audio.AudioID
                    End If
                End If
            End If

            '######################图像调整############################
            '-gamma value  修正γ值，未发现效果
            '-sws 软件缩放器选项 -sws <0-9>
            Dim imageFilterArgs As String = ""
            If Effect.Enabled Then
                ' InvariantCulture keeps a dot as decimal separator, so an AudioDelay of 0.5 is
                ' written as -delay 0.5 under any system locale.
                imageFilterArgs = String.Format(Globalization.CultureInfo.InvariantCulture, " -contrast {0} -brightness {1} -saturation {2} -delay {3}", Effect.Contrast, Effect.Brightness, Effect.Saturation, Effect.AudioDelay)
            End If

            '############################裁剪######################################

            Dim cropArgs As String = ""
            If UseCrop Then
                If Crop.Enabled Then
                    'doesn't work on vp8
                    cropArgs = String.Format(" -vf crop={0}:{1}:{2}:{3} ", Crop.Width, Crop.Height, Crop.Left, Crop.Top)
                End If
            End If

            '############################字母########################################
            Dim subtitleArgs As String = ""

            ' Font and subtitle paths use forward slashes, e.g. C:\Fonts\a.ttf becomes
            ' C:/Fonts/a.ttf.
            Dim FontPath As String = Subtitle.FontPath.Replace("\", "/")

            ' Four outcomes: an external file via -sub with full styling, a track via -sid with
            ' full styling, enabled with neither file nor id giving only font and code page, or
            ' disabled giving font, code page and scale.
            If Subtitle.Enabled Then
                If Not Subtitle.UseSubtitleID Then
                    If Subtitle.SubtitleFile <> "" Then
                        Dim SubtitleFile As String = Subtitle.SubtitleFile.Replace("\", "/")
                        subtitleArgs = String.Format(Globalization.CultureInfo.InvariantCulture, " -subfont-autoscale 3 -sub ""{0}"" -font ""{1}"" -subcp cp{2} -subfont-text-scale {3} -subdelay {4} -subpos {5}", SubtitleFile, FontPath, Subtitle.Encoding, Subtitle.Size, Subtitle.Delay, Subtitle.Pos)
                    Else
                        subtitleArgs = String.Format(" -font ""{0}"" -subcp cp{1} ", Subtitle.FontPath.Replace("\", "/"), Subtitle.Encoding)
                    End If
                Else
                    subtitleArgs = String.Format(Globalization.CultureInfo.InvariantCulture, " -subfont-autoscale 3 -sid ""{0}"" -font ""{1}"" -subcp cp{2} -subfont-text-scale {3} -subdelay {4} -subpos {5}", Subtitle.SubtitleID, FontPath, Subtitle.Encoding, Subtitle.Size, Subtitle.Delay, Subtitle.Pos)
                End If
            Else
                subtitleArgs = String.Format(Globalization.CultureInfo.InvariantCulture, " -subfont-autoscale 3 -font ""{0}"" -subcp cp{1} -subfont-text-scale {2} ", FontPath, Subtitle.Encoding, Subtitle.Size)
            End If
            '-slang: Specify the preferred subtitle language.  -slang chi,eng,jpn -> select chi if available, 
            '-subcp: Sets the encoding of the subtitle character set. It can correctly display Chinese, Japanese and Korean characters. You have to select the right one or set -subcp [UTF-8] if your sub is encoded with UTF-8
            Dim Base As String = player_basic_args.Replace("{wid}", player_handle.ToString).Replace("{file}", """" & full_name & """").Replace("{vo}", getVO()).Replace("{volume}", Volume)
            ' Pieces are joined as base, image, subtitle, crop, audio; the result is only stored,
            ' and Play launches it.
            player_arguments = Base & imageFilterArgs & subtitleArgs & cropArgs & AudioArgs

        Catch ex As Exception
            Tools.log(ex.ToString, True)
        End Try
    End Sub

    ''' <summary>
    ''' True when no process was started, when KillMplayer has cleared it, or when the started
    ''' process has ended.
    ''' </summary>
    Public ReadOnly Property HasExited As Boolean
        Get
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
    ''' Maps VO to the player's -vo value; GL adds the nomanyfmts suboption, and any value outside
    ''' the enum falls back to plain gl.
    ''' </summary>
    Private Function getVO() As String
        Select Case VO
            Case VideoOutputDevice.GL
                Return "gl:nomanyfmts"
            Case VideoOutputDevice.GL2
                Return "gl2"
            Case VideoOutputDevice.Direct3D
                Return "direct3d"
            Case VideoOutputDevice.DirectX
                Return "directx"
            Case Else
                Return "gl"
        End Select
    End Function

    ''' <summary>
    ''' Both argument builders read the handle, and LogOutputData must exist here because Play and
    ''' the output handler lock on it.
    ''' </summary>
    Public Sub New(ByVal Handle As IntPtr)
        player_handle = Handle
        LogOutputData = New Text.StringBuilder()
    End Sub
    Public Sub Play()
        Try
            ' Locked because the output handlers append from background threads.
            SyncLock LogOutputData
                LogOutputData.Append(player_arguments & vbCrLf)
            End SyncLock
            p = New Process()
            With p.StartInfo
                .FileName = player_path
                .Arguments = player_arguments
                .CreateNoWindow = True
                .UseShellExecute = False
                .RedirectStandardError = True
                .RedirectStandardOutput = True
                .RedirectStandardInput = True
                ' The player runs in the user data folder, so relative screenshot names it prints
                ' refer there; the output handler rebuilds the full path from the same folder.
                .WorkingDirectory = Config.UserAppDataPath
            End With

            isMute = False
            ' If Start throws, the catch logs it and neither StartPlaying is raised nor PlayStatus
            ' changed.
            p.Start()

            ' 通知StartPlaying
            RaiseEvent StartPlaying()
            With p
                ' Both streams go to one handler. Redirected output waits in the pipe until
                ' BeginErrorReadLine and BeginOutputReadLine start the asynchronous reads, so
                ' attaching after Start loses nothing.
                AddHandler .OutputDataReceived, New DataReceivedEventHandler(AddressOf HandleMediaPlayerOutputDataReceived)
                AddHandler .ErrorDataReceived, New DataReceivedEventHandler(AddressOf HandleMediaPlayerOutputDataReceived)
                .PriorityClass = ProcessPriorityClass.Normal
                .BeginErrorReadLine()
                .BeginOutputReadLine()
            End With

            PlayStatus = MediaStatus.Playing
        Catch ex As Exception
            Tools.log(ex.ToString, True)
        End Try


    End Sub

    ''' <summary>
    ''' Runs on thread-pool threads once per line; a Nothing Data marks the end of a stream and is
    ''' ignored.
    ''' </summary>
    Private Sub HandleMediaPlayerOutputDataReceived(ByVal sender As Object, ByVal e As DataReceivedEventArgs)
        Try
            If e.Data IsNot Nothing Then
                Dim line As String = e.Data.ToString
                '处理记录日志 start
                If Tools.regGet(line, "^A:") = "" Then '过滤
                    '去掉音频数据
                    SyncLock LogOutputData
                        LogOutputData.Append(line & vbCrLf)
                    End SyncLock
                End If
                '处理记录日志 end
                If Tools.regGet(line, "\*\*\*[\s\w\'\.]+\*\*\*") <> "" Then
                    Dim finds As String = Tools.regGet(line, "shot[\d]+.png")
                    If finds <> "" Then
                        finds = Config.UserAppDataPath & "\" & finds
                        last_screenshot_filename = finds
                    End If
                End If
            End If
        Catch ex As Exception
            Tools.log(ex.ToString, True)
        End Try



    End Sub

    Private Sub WriteCommand(ByVal command As String)
        ' Commands sent before Play, or after the process has exited or is cleared, are silently dropped.
        If p IsNot Nothing AndAlso Not p.HasExited Then
            p.StandardInput.WriteLine(command)
            ' Flushed at once so the player sees each command without waiting for the stream
            ' buffer to fill.
            p.StandardInput.Flush()
        End If
    End Sub


    ''' <summary>
    ''' Kills the process only if it is still running, disposes and clears p, then raises
    ''' MplayerHasExited even when there was no process; errors are logged.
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
            Tools.log(ex.ToString, True)
        End Try

    End Sub

    Public Sub SetSeek(value As Integer, total As Integer, Optional seekAsPercent As Boolean = True)
        ' Integer operands with / give a Double, e.g. value 30 of total 120 gives 25; a total of 0
        ' gives Infinity or NaN rather than an exception.
        Dim reform As Double = value / total * 100
        seekAsPercent = True
        If seekAsPercent Then
            ' Invariant culture writes 25.5 with a dot; the trailing 1 asks the player for a
            ' percentage seek.
            WriteCommand(String.Format(Globalization.CultureInfo.InvariantCulture, "seek {0} {1}", reform, 1))
        Else
            WriteCommand(String.Format("seek {0} {1}", value, 2))
        End If
        ' SeekToSeconds carries the raw value argument, not the computed percentage.
        RaiseEvent SeekToSeconds(Me, value)
        If PlayStatus = MediaStatus.Paused Then
            PlayStatus = MediaStatus.Playing
        End If
    End Sub

    ''' <summary>
    ''' The pause command toggles the player, so the local status is flipped to match; it flips even
    ''' when WriteCommand drops the command because no player is running.
    ''' </summary>
    Public Sub Pause()
        WriteCommand("pause ")
        If PlayStatus = MediaStatus.Playing Then
            PlayStatus = MediaStatus.Paused
        Else
            PlayStatus = MediaStatus.Playing
        End If
        RaiseEvent PausePlaying()
    End Sub

    ''' <summary>
    ''' Sends stop and then kills the process, so MplayerHasExited is raised before StopPlaying.
    ''' </summary>
    Public Sub [Stop]()
        Try
            WriteCommand("stop")
            PlayStatus = MediaStatus.Stopped
            KillMplayer()
            RaiseEvent StopPlaying()
        Catch ex As Exception
            Tools.log(ex.ToString, True)
        Finally
            ' Runs even if writing "stop" throws; on the normal path the process is already gone.
            If p IsNot Nothing Then KillMplayer()
        End Try


    End Sub

    ''' <summary>
    ''' Like Stop but raises no StopPlaying, only MplayerHasExited from KillMplayer.
    ''' </summary>
    Public Sub Quit()
        WriteCommand("quit")
        PlayStatus = MediaStatus.Stopped
        KillMplayer()
    End Sub

    ''' <summary>
    ''' Toggles between mute 1 and mute 0 from the locally tracked isMute, which Play resets to
    ''' False and SetVolume clears.
    ''' </summary>
    Public Sub SetMute()
        If isMute Then
            WriteCommand("mute 0")
            isMute = False
        Else
            WriteCommand("mute 1")
            isMute = True
        End If
        ' This and the other adjustment setters treat the command as resuming playback, so a
        ' Paused status becomes Playing.
        If PlayStatus = MediaStatus.Paused Then
            PlayStatus = MediaStatus.Playing
        End If
    End Sub

    Public Sub SetVolume(ByVal volume As Integer)
        ' The trailing 1 sets an absolute value rather than a step, e.g. volume 60 1 sets volume
        ' to 60; the contrast, brightness, saturation, audio delay and subtitle commands use it
        ' the same way.
        WriteCommand(String.Format("volume {0} 1", volume))
        isMute = False
        If PlayStatus = MediaStatus.Paused Then
            PlayStatus = MediaStatus.Playing
        End If
    End Sub

    Public Sub SetImageContrast(ByVal contrast As Integer)
        WriteCommand(String.Format("contrast {0} 1", contrast))
        If PlayStatus = MediaStatus.Paused Then
            PlayStatus = MediaStatus.Playing
        End If
    End Sub
    Public Sub SetImageBrightness(ByVal brightness As Integer)
        WriteCommand(String.Format("brightness {0} 1", brightness))
        If PlayStatus = MediaStatus.Paused Then
            PlayStatus = MediaStatus.Playing
        End If
    End Sub
    Public Sub SetAudioDelay(secs As Double)
        ' Invariant culture keeps 0.25 seconds written with a dot whatever the system locale.
        WriteCommand(String.Format(Globalization.CultureInfo.InvariantCulture, "audio_delay {0} 1", secs))
        If PlayStatus = MediaStatus.Paused Then
            PlayStatus = MediaStatus.Playing
        End If
    End Sub


    Public Sub SetImageSaturation(ByVal saturation As Integer)
        WriteCommand(String.Format("saturation {0} 1", saturation))
        If PlayStatus = MediaStatus.Paused Then
            PlayStatus = MediaStatus.Playing
        End If
    End Sub

    ''' <summary>
    ''' The subtitle commands leave PlayStatus untouched.
    ''' </summary>
    Public Sub SubtitleDelay(ByVal delay As Integer)
        WriteCommand("sub_delay " & delay & " 1")
    End Sub
    Public Sub SubtitleSize(ByVal size As Integer)
        WriteCommand("sub_scale " & size & " 1")
    End Sub
    Public Sub SubtitlePosition(ByVal position As Integer)
        WriteCommand("sub_pos " & position & " ")
    End Sub
    Public Sub SetSubtitleID(ByVal id As Integer)
        WriteCommand("sub_demux " & id & " ")
    End Sub

    Public Sub CloseSubtitle()
        WriteCommand("sub_visibility 0")
    End Sub

    Public Sub OpenSubtitle()
        WriteCommand("sub_visibility 1")
    End Sub

    ''' <summary>
    ''' Clears the last name, asks for one frame capture, then waits one second for the output
    ''' handler to report the saved file. If no report arrives in that time, the empty string is
    ''' returned, as it is when no player is running.
    ''' </summary>
    Public Function Screenshot() As String
        If Not HasExited Then
            last_screenshot_filename = ""
            WriteCommand("screenshot 0 ")

            System.Threading.Thread.Sleep(1000)
            Return last_screenshot_filename
        End If
        Return ""
    End Function

End Class
End Namespace
