' Stand-in for the screen capturing library (BytescoutScreenCapturingLib.CapturerClass, a COM library on
' Windows). It records the screen under X through `ffmpeg -f x11grab`: a region, the full screen or one
' window, with the mouse cursor drawn or not, into OutputFileName (the codec follows its extension) at
' VideoBitrate kbit/s (0: the encoder's own choice).
' Pause ends the current piece and Resume starts a new one in TemporaryFolder; Stop joins the pieces and
' puts the sound file AudioFileName (recorded alongside by the audio recorder), if any, in as the audio track.
' The registration name and key are kept and not checked; ffmpeg's messages go to the log file.
Imports System.Diagnostics
Imports System.IO
Imports System.Windows.Forms

Namespace BytescoutScreenCapturingLib

    Public Enum CaptureAreaType
        catRegion = 0
        catScreen = 3
        catWindow = 4
    End Enum

    Public Class CapturerClass

        Public Property RegistrationName As String
        Public Property RegistrationKey As String
        Public Property TemporaryFolder As String = Path.GetTempPath()
        Public Property OutputFileName As String
        Public Property CapturingType As CaptureAreaType = CaptureAreaType.catScreen
        Public Property CaptureRectLeft As Integer
        Public Property CaptureRectTop As Integer
        Public Property CaptureRectWidth As Integer = 320
        Public Property CaptureRectHeight As Integer = 240
        ' The X window id (a control's Handle under Mono) recorded when CapturingType is catWindow.
        Public Property WindowHandle As IntPtr
        Public Property CaptureMouseCursor As Boolean = True
        Public Property FPS As Single = 15
        Public Property VideoBitrate As Integer
        Public Property AudioFileName As String

        Private _logFile As String
        Private _ffmpeg As Process
        Private ReadOnly _pieces As New List(Of String)

        Public Sub SetLogFile(fileName As String)
            _logFile = fileName
        End Sub

        Public ReadOnly Property IsRunning As Boolean
            Get
                Return _pieces.Count > 0
            End Get
        End Property

        Public ReadOnly Property IsPaused As Boolean
            Get
                Return IsRunning AndAlso _ffmpeg Is Nothing
            End Get
        End Property

        Public Sub Run()
            If IsRunning Then Throw New InvalidOperationException("The capture is already running.")
            If String.IsNullOrEmpty(OutputFileName) Then Throw New InvalidOperationException("OutputFileName is not set.")
            StartPiece()
        End Sub

        Public Sub Pause()
            If _ffmpeg IsNot Nothing Then StopPiece()
        End Sub

        Public Sub [Resume]()
            If IsPaused Then StartPiece()
        End Sub

        Public Sub [Stop]()
            If Not IsRunning Then Return
            StopPiece()
            Dim pieces As String() = _pieces.Where(AddressOf File.Exists).ToArray()
            _pieces.Clear()
            If File.Exists(OutputFileName) Then File.Delete(OutputFileName)
            If pieces.Length = 1 Then
                File.Move(pieces(0), OutputFileName)
            ElseIf pieces.Length > 1 Then
                Dim list As String = Path.Combine(TemporaryFolder, Path.GetFileNameWithoutExtension(OutputFileName) & ".pieces.txt")
                File.WriteAllLines(list, pieces.Select(Function(p) "file '" & p.Replace("'", "'\''") & "'"))
                Dim join As Process = Start(String.Format("-f concat -safe 0 -i ""{0}"" -c copy -y ""{1}""", list, OutputFileName))
                join.WaitForExit()
                File.Delete(list)
                For Each p As String In pieces
                    File.Delete(p)
                Next
            End If
            If File.Exists(OutputFileName) AndAlso Not String.IsNullOrEmpty(AudioFileName) AndAlso File.Exists(AudioFileName) Then
                Dim video As String = Path.Combine(TemporaryFolder, Path.GetFileNameWithoutExtension(OutputFileName) & ".video" & Path.GetExtension(OutputFileName))
                File.Move(OutputFileName, video)
                Start(String.Format("-i ""{0}"" -i ""{1}"" -c:v copy -shortest -y ""{2}""", video, AudioFileName, OutputFileName)).WaitForExit()
                File.Delete(video)
            End If
        End Sub

        Private Sub StartPiece()
            Directory.CreateDirectory(TemporaryFolder)
            Dim piece As String = Path.Combine(TemporaryFolder, String.Format("{0}.part{1}{2}", Path.GetFileNameWithoutExtension(OutputFileName), _pieces.Count, Path.GetExtension(OutputFileName)))
            Dim display As String = If(Environment.GetEnvironmentVariable("DISPLAY"), ":0")
            Dim input As String
            Select Case CapturingType
                Case CaptureAreaType.catRegion
                    input = String.Format("-video_size {0}x{1} -i {2}+{3},{4}", CaptureRectWidth, CaptureRectHeight, display, CaptureRectLeft, CaptureRectTop)
                Case CaptureAreaType.catWindow
                    input = String.Format("-window_id {0} -i {1}", WindowHandle.ToInt64(), display)
                Case Else
                    Dim screen As Drawing.Rectangle = Windows.Forms.Screen.PrimaryScreen.Bounds
                    input = String.Format("-video_size {0}x{1} -i {2}", screen.Width, screen.Height, display)
            End Select
            ' H.264 containers get the fastest preset so encoding keeps up; other extensions take
            ' ffmpeg's default codec. Frame sizes are made even, as the encoders need.
            Dim codec As String = ""
            Select Case Path.GetExtension(OutputFileName).ToLowerInvariant()
                Case ".mp4", ".mkv", ".flv", ".mov"
                    codec = "-c:v libx264 -preset ultrafast "
            End Select
            If VideoBitrate > 0 Then codec &= "-b:v " & VideoBitrate & "k "
            _ffmpeg = Start(String.Format("-f x11grab -draw_mouse {0} -framerate {1} {2} -vf crop=trunc(iw/2)*2:trunc(ih/2)*2 -pix_fmt yuv420p {3}-y ""{4}""",
                                          If(CaptureMouseCursor, 1, 0), FPS.ToString(Globalization.CultureInfo.InvariantCulture), input, codec, piece))
            _pieces.Add(piece)
        End Sub

        ' ffmpeg ends a recording cleanly when it reads "q".
        Private Sub StopPiece()
            If _ffmpeg Is Nothing Then Return
            Try
                _ffmpeg.StandardInput.Write("q")
                _ffmpeg.StandardInput.Flush()
            Catch ex As IOException
            End Try
            If Not _ffmpeg.WaitForExit(10000) Then _ffmpeg.Kill()
            _ffmpeg.WaitForExit()
            _ffmpeg = Nothing
        End Sub

        Private Function Start(arguments As String) As Process
            Dim args As String = "-hide_banner -nostats -loglevel warning " & arguments
            Log("ffmpeg " & args)
            Dim p As New Process With {.StartInfo = New ProcessStartInfo("ffmpeg", args) With {
                .UseShellExecute = False, .CreateNoWindow = True, .RedirectStandardInput = True, .RedirectStandardError = True}}
            AddHandler p.ErrorDataReceived, Sub(s, e) If e.Data IsNot Nothing Then Log(e.Data)
            p.Start()
            p.BeginErrorReadLine()
            Return p
        End Function

        Private Sub Log(line As String)
            If String.IsNullOrEmpty(_logFile) Then Return
            SyncLock _pieces
                Try
                    File.AppendAllText(_logFile, Date.Now.ToString("s") & " " & line & Environment.NewLine)
                Catch ex As IOException
                End Try
            End SyncLock
        End Sub

    End Class

End Namespace
