' Represents one video download as a list-view row, holding its settings and keeping its on-screen
' columns current. The constructor works out the transfer type from the source URL, creates two
' timers and adds the column sub-items. StartDownload creates a Downloader bound to this item and
' runs that object's StartDownload on a separate thread. Other code writes byte counts, percents
' and durations into the properties, and a one-second timer turns them into progress, speed, time
' left and elapsed time. Assigning Status switches the icon and the timers and raises
' onStatusChanged, unless StopDownload has asked for that one notification to be skipped.
Imports GarvoVia

Public Class ctl_download_item
    Inherits System.Windows.Forms.ListViewItem

    Public Event RTMPStartDownload(ByVal sender As ctl_download_item)
    Public Event onStatusChanged(ByVal sender As ctl_download_item, ByVal status As DownloadStatus)
    Public Event onWebsiteNeedLogin(ByVal url As String)
    Public Property AutoSavedDownloadTask As Boolean = False
    Public Property isPlaying As Boolean = False
    ''' <summary>
    ''' Names the column order: item text 0 is status, then title, size, progress, speed, source,
    ''' time left and elapsed time. The setters below use the matching literal indexes 1 to 7, not
    ''' this enum.
    ''' </summary>
    Private Enum pos
        Status
        Title
        Size
        Progress
        Speed
        Type
        TimeLeft
        TimeElapsed
    End Enum
    ''' <summary>
    ''' Created on the first StartDownload and kept afterwards, so a restart reuses the same
    ''' Downloader instance instead of building a new one.
    ''' </summary>
    Private clsDownload As Downloader = Nothing
    Private downloadThread As Threading.Thread = Nothing
    ''' <summary>
    ''' Waitting is the initial state, and StopDownload treats it as a download that has not started
    ''' yet.
    ''' </summary>
    Private _status As DownloadStatus = DownloadStatus.Waitting
    Private _title As String = ""
    Private _size As String = ""
    Private _progressbar As ZenvitorProgressBar.SmartProgressBar
    Private _percent As String = String.Empty
    Private _speed As String = ""
    ''' <summary>
    ''' This is a one-shot switch. StopDownload can clear it, the next Status assignment then skips
    ''' its event, and the setter turns it back on.
    ''' </summary>
    Private _canRaiseStatusChanged As Boolean = True
    Private _startTime As DateTime = Nothing

    Private _timer As Timer
    Private _totalbytes As Double = 0
    Private _left_time As String = ""
    Private _elapsed_time As String = ""
    Public Property URL As String = ""
    Public Property RealURL As String = ""
    Public Property TempName As String = ""
    Public Property Html As String = ""
    ''' <summary>
    ''' Set when ChangeFileName could not move a file. The Complete branch of Status then retries
    ''' the rename.
    ''' </summary>
    Private _needDetectChangeFileName As Boolean = False
    Public Property Renamed As Boolean = False
    Private _fullName As String = ""

    Public Property FullName() As String
        Get
            Return _fullName
        End Get
        Set(ByVal value As String)
            _fullName = value
            If _fullName <> "" Then
                ' The temp path depends only on the file name, not on the folder. For example,
                ' "D:\v\clip.mp4" becomes the checked temp folder, then Tools.Enc("clip.mp4", 32),
                ' then ".temp". Two items with the same file name therefore share one temp file.
                TempName = String.Format("{0}{1}.temp", Tools.CheckFolderPath(Config.DownloadTempPath), Tools.Enc(IO.Path.GetFileName(_fullName), 32))
            End If
        End Set
    End Property
    Public Property FromWebsite As String = "Unknown"
    Public Property isRecordedVideo As Boolean = False
    Private _Referer As String = ""
    Public Property Referer() As String
        Get
            Return _Referer
        End Get
        Set(ByVal value As String)
            ' If the value is not an absolute URI, New Uri throws and Tools.getUrl rewrites the
            ' value. An empty string is stored unchanged.
            If value <> "" Then
                Try
                    Dim uriResult As Uri
                    uriResult = New Uri(value)
                Catch ex As Exception
                    value = Tools.getUrl(value)
                End Try
            End If
            _Referer = value
        End Set
    End Property
    Public Property keepTitle As Boolean = False
    Public Property Cookie As String = ""
    Public Property UserAgent As String = ""
    Public Property Origin As String = ""
    Public Property Range As Boolean = False
    Public Property InitDownloadByte As Long = 0
    Public Property DownloadBytes As Double = 0
    Public Property DownloadLog As New System.Text.StringBuilder
    Public Property DownloadFromType As DownloadType = DownloadType.HTTP
    Public Property CanPlay As Boolean = False
    Public Property RTMPDownloadDuration As Double = 0 'rtmp download duration unit= second
    ''' <summary>
    ''' The setter also refreshes the Size column, adding "~" and the HH:MM:SS duration when
    ''' RTMPDuration is known.
    ''' </summary>
    Dim _RTMPDownloadSize As Double = 0   'final file size
    Public Property RTMPDownloadSize() As Double
        Get
            Return _RTMPDownloadSize
        End Get
        Set(ByVal value As Double)
            _RTMPDownloadSize = value
            If RTMPDuration > 0 Then
                Size = String.Format("{0}, ~{1}", Tools.FormatSizeFromByte(_RTMPDownloadSize, 2), Tools.FormatTimeFromSecondsToHHMMSS(RTMPDuration))
            Else
                Size = Tools.FormatSizeFromByte(_RTMPDownloadSize, 2)
            End If
        End Set
    End Property
    Public Property RTMPmetadataInfo As System.Text.StringBuilder
    ''' <summary>
    ''' TimerTick shows this value on the progress bar and uses it to extrapolate the total size.
    ''' </summary>
    Public Property RTMPDownloadPercent As Integer = 0 'percent value 0~100
    Public Property RTMPDuration As Integer = 0 'video duration from rmpt, unit second

    'for f4m 
    Public Property HDSClipsCount As Integer = 0
    Public Property HDSCurrentDownloadingCount As Integer = 0

    'for dailymotion.com
    Public Property DailymotionVideoFormat As DailymotionVideoFormat = Config.DailymotionVideoFormat
    'for vimeo.com
    Public Property VimeoVideoFormat As VimeoVideoFormat = Config.VimeoVideoFormat
    'for youtube.com
    Private timerYouTubeDashVideoMerge As Timer
    Public Property YouTubeVideoFormat As YouTubeVideoFormat = Config.YouTubeVideoFormat
    Public Property YouTubeVideoResolution As String = "1080P"
    Public Property YouTubeIsDashFormat As Boolean = False
    Public Property YouTubeIsDashFormatMP4 As Boolean = False
    Public Property YouTubeIsDashFormatWebM As Boolean = False
    Public Property YouTubeDashVideoFile As String = ""
    ''' <summary>
    ''' The video and audio temp names follow the same encoded-name scheme as TempName, with
    ''' "-video" or "-audio" added. They are joined to the temp folder with a literal backslash.
    ''' </summary>
    Public ReadOnly Property YouTubeDashVideoTempFile() As String
        Get
            If YouTubeDashVideoFile <> "" Then
                Return String.Format("{0}\{1}-video.temp", Config.DownloadTempPath, Tools.Enc(IO.Path.GetFileName(YouTubeDashVideoFile), 32))
            End If
            Return ""
        End Get
    End Property
    Public Property YouTubeDashAudioFile As String = ""
    Public ReadOnly Property YouTubeDashAudioTempFile() As String
        Get
            If YouTubeDashAudioFile <> "" Then
                Return String.Format("{0}\{1}-audio.temp", Config.DownloadTempPath, Tools.Enc(IO.Path.GetFileName(YouTubeDashAudioFile), 32))
            End If
            Return ""
        End Get
    End Property
    Public Property YouTubeDashVideoURL As String = ""
    Public Property YouTubeDashAudioURL As String = ""
    Public Property YouTubeDashAudioLength As Long = 0
    Public Property YouTubeDashVideoLength As Long = 0
    Private _YouTubeDashVidelDuration As Long = 0   'unit second
    Public Property YouTubeDashVidelDuration() As Long
        Get
            Return _YouTubeDashVidelDuration
        End Get
        Set(ByVal value As Long)
            ' A positive duration rescales the progress bar to seconds and stops the one-second
            ' timer, so TimerTick no longer overwrites the bar with byte counts during the merge.
            _YouTubeDashVidelDuration = value
            If _YouTubeDashVidelDuration > 0 Then
                ProgressBar.Maximum = _YouTubeDashVidelDuration
                _timer.Stop()
            End If
        End Set
    End Property

    Private _YouTubeDashVideoMergeTime As Long = 0
    Public Property YouTubeDashVideoMergeTime() As Long
        Get
            Return _YouTubeDashVideoMergeTime
        End Get
        Set(ByVal value As Long)
            _YouTubeDashVideoMergeTime = value
            ' Merge times within the bar's Maximum move the bar. A larger value leaves the bar
            ' alone and puts the stored speed text back into the speed column.
            If _YouTubeDashVideoMergeTime <= ProgressBar.Maximum Then
                ProgressBar.Value = _YouTubeDashVideoMergeTime
            Else
                SubItems(4).Text = _speed
            End If
        End Set
    End Property
    
    Public Property YoukuVideoFormat As YoukuVideoFromat = Config.YoukuVideoFormat

    'for vevo.com
    Public Property VevoVideoFormat As VevoVideoFromat = Config.VevoVideoFormat

    'for 6room.com segment video
    Public Property SegmentVideoSize As UInt32 = 0
    Public Property SegmentVideoUrl As VideoInfo.VideoSegments() = Nothing
    Public Property SegmentDownloadedCompletedSegs As Hashtable = Nothing
    Public Property SegmentDownloadedUnCompletedSegs As Hashtable = Nothing
    '----

    'for konachan.com, anime-pictures.net
    Public Property WgetExtName As String = "flv"
    '----
    Public Property Status() As DownloadStatus
        Get
            Return _status
        End Get
        Set(ByVal value As DownloadStatus)
            ' Every exception in this setter is swallowed. If a step throws, the later steps are
            ' skipped, including the event.
            Try
                _status = value
                ' The icon is picked by the enum's numeric value, so the image list must follow
                ' the DownloadStatus order.
                ImageIndex = _status
                Select Case _status
                    Case DownloadStatus.Complete
                        LeftTime = "00:00:00"
                        Speed = _speed
                        ProgressBar.Value = ProgressBar.Maximum
                        timerYouTubeDashVideoMerge.Stop()
                        ' After completion the refresh timer stays on only for a non-RTMP item
                        ' that is playing. TimerTick's Complete branch then holds the row at full
                        ' and deletes the temp file once playback stops.
                        If DownloadFromType = DownloadType.RTMP Then
                            _timer.Enabled = False
                        Else
                            If isPlaying Then
                                _timer.Enabled = True
                            Else
                                _timer.Enabled = False
                            End If
                        End If
                        If IO.File.Exists(FullName) Then
                            Dim fi As IO.FileInfo = New IO.FileInfo(FullName)
                            Dim fileSize As Long = fi.Length
                            Size = Tools.FormatSizeFromByte(fileSize, 2)
                        End If
                        If _needDetectChangeFileName Then
                            ChangeFileName()
                        End If
                        Debug("## Complete ##")
                    Case DownloadStatus.Paused, DownloadStatus.Error, DownloadStatus.Waitting
                        _timer.Enabled = False
                    Case DownloadStatus.Downloading
                        ' The event fires on every change to Downloading for an RTMP item, not
                        ' only the first one.
                        If DownloadFromType = DownloadType.RTMP Then
                            RaiseEvent RTMPStartDownload(Me)
                        End If
                    Case DownloadStatus.Converting
                        ' Restarting the counter makes each Converting phase begin its star
                        ' animation from the start.
                        _dashvideoMergeTickCount = 0
                        timerYouTubeDashVideoMerge.Start()
                End Select
                ' When the flag is off, exactly one notification is dropped and the flag is reset.
                If _canRaiseStatusChanged Then
                    RaiseEvent onStatusChanged(Me, _status)
                Else
                    _canRaiseStatusChanged = True
                End If
            Catch ex As Exception

            End Try
        End Set
    End Property

    Public Property Title() As String
        Get
            Return _title
        End Get
        Set(ByVal value As String)
            _title = value
            ' Title, Size, Speed, LeftTime and ElapsedTime write to fixed sub-item indexes. They
            ' work only after the constructor has added the sub-items.
            Me.SubItems(1).Text = _title
        End Set
    End Property

    Public Property Size() As String
        Get
            Return _size
        End Get
        Set(ByVal value As String)
            _size = value.Trim
            Me.SubItems(2).Text = _size
        End Set
    End Property

    ''' <summary>
    ''' Unlike Speed, this writes the text as given, so an empty string shows an empty column
    ''' instead of "--".
    ''' </summary>
    Public Property DownloadsSpeed() As String
        Get
            Return _speed
        End Get
        Set(ByVal value As String)
            _speed = value
            SubItems(4).Text = _speed
        End Set
    End Property

    Public Property ProgressBar() As ZenvitorProgressBar.SmartProgressBar
        Get
            Return _progressbar
        End Get
        Set(ByVal value As ZenvitorProgressBar.SmartProgressBar)
            _progressbar = value
        End Set
    End Property

    Public Property Speed() As String
        Get
            Return _speed
        End Get
        Set(ByVal value As String)
            If value = "" Then
                value = "--"
            End If
            _speed = value
            Me.SubItems(4).Text = value
        End Set
    End Property

    ''' <summary>
    ''' A positive total also becomes the progress bar's Maximum. Zero or less shows "--" and leaves
    ''' the Maximum unchanged.
    ''' </summary>
    Public Property TotalBytes() As Double
        Get
            Return _totalbytes
        End Get
        Set(ByVal value As Double)
            _totalbytes = value
            If _totalbytes > 0 Then
                ProgressBar.Maximum = value
                Size = Tools.FormatSizeFromByte(_totalbytes, 2)
            Else
                Size = "--"
            End If
        End Set
    End Property

    Dim _ElapsedSeconds As Integer = 0
    Private Property ElapsedSeconds() As Integer
        Get
            Return _ElapsedSeconds
        End Get
        Set(ByVal value As Integer)
            _ElapsedSeconds = value
        End Set
    End Property

    Public Property LeftTime() As String
        Get
            Return _left_time
        End Get
        Set(ByVal value As String)
            _left_time = value
            Me.SubItems(6).Text = _left_time
        End Set
    End Property

    Public Property ElapsedTime() As String
        Get
            Return _elapsed_time
        End Get
        Set(ByVal value As String)
            _elapsed_time = value
            Me.SubItems(7).Text = _elapsed_time
        End Set
    End Property

    Public Sub New(ByVal sourceUrl As String, ByVal itemTitle As String, ByVal isRecorded As Boolean)
        InitializeComponent()


        URL = sourceUrl

        ' Tag keeps the raw source URL, including an rtmpdump command line.
        Tag = sourceUrl
        ' Both timers must exist before Status is assigned below, because the Status setter uses
        ' them.
        _timer = New Timer()
        With _timer
            AddHandler .Tick, New EventHandler(AddressOf TimerTick)
            .Enabled = False
            .Interval = 1000
        End With
        timerYouTubeDashVideoMerge = New Timer()
        With timerYouTubeDashVideoMerge
            AddHandler .Tick, New EventHandler(AddressOf TimerTickYouTubeDashVideoMerge)
            .Enabled = False
            .Interval = 100
        End With

        ' The prefix checks are case-sensitive. Any other source is parsed as a Uri, so a string
        ' that is not an absolute URI makes the constructor throw.
        If sourceUrl.StartsWith("rtmp") Then
            DownloadFromType = DownloadType.RTMP
            RTMPmetadataInfo = New System.Text.StringBuilder
            If sourceUrl.Contains("safaribooksonline") Then
                FromWebsite = "safaribooksonline"
            End If
        ElseIf sourceUrl.StartsWith("mms") Then
            DownloadFromType = DownloadType.MMS
            FromWebsite = "MMS"
        ElseIf sourceUrl.StartsWith("rtsp") Then
            DownloadFromType = DownloadType.RTSP
            FromWebsite = "RTSP"
        Else
            Dim uriResult As New Uri(sourceUrl)
            Dim tmpExtName As String = IO.Path.GetExtension(uriResult.AbsolutePath).Trim.ToLower
            If tmpExtName = ".m3u8" OrElse tmpExtName = ".m3u" Then
                DownloadFromType = DownloadType.M3U8
                FromWebsite = "HTTP Live Streaming"
            ElseIf tmpExtName = ".f4m" Then
                DownloadFromType = DownloadType.F4M
                FromWebsite = "HTTP Dynamic Streaming"
            Else
                DownloadFromType = DownloadType.HTTP
                Me.isRecordedVideo = isRecorded
                If Me.isRecordedVideo Then
                    FromWebsite = GarvoVia.GarvoVia.GetBaseDomain(uriResult)
                Else
                    FromWebsite = Func.AV.AllSupportedWebsites(Func.AV.CheckVideoType(sourceUrl))
                End If
            End If

        End If

        _title = itemTitle

        ' Assigning through the setter turns the timer off and raises onStatusChanged. No handler
        ' can be attached yet during construction, so the event reaches no one.
        Status = DownloadStatus.Paused


        ' These seven sub-items fill columns 1 to 7 after the item text, in the order of the pos
        ' enum.
        SubItems.Add(itemTitle)
        SubItems.Add("--")
        SubItems.Add("")
        SubItems.Add("--")
        SubItems.Add(FromWebsite)
        SubItems.Add("--")
        SubItems.Add("--")

        ' For RTMP, ChangeFrom may replace column 5 with the host of the page URL or the stream
        ' URL.
        If Me.DownloadFromType = DownloadType.RTMP Then
            ChangeFrom(sourceUrl)
        End If
    End Sub


    Public Sub StartDownload()
        Try
            ' If the download folder cannot be created, the item shows the error and stays in its
            ' current status.
            If Not IO.Directory.Exists(Config.DownloadPath) Then
                IO.Directory.CreateDirectory(Config.DownloadPath)
            End If
        Catch ex As Exception
            Tools.MsgBox.Show(ex.Message, MsgboxType.Critical, False)
            Exit Sub
        End Try
        ' Requesting is set before the worker thread exists, so listeners see it before any status
        ' the Downloader reports.
        Status = DownloadStatus.Requesting
        If clsDownload Is Nothing Then
            clsDownload = New Downloader(DownloadFromType, Me, URL, Title, isRecordedVideo)
        End If
        
        ' Every call starts a new thread. The transfer runs off the thread that owns the list
        ' item.
        downloadThread = New Threading.Thread(AddressOf clsDownload.StartDownload)
        downloadThread.Start()
        ' Enabling the merge timer is harmless outside Converting, because its tick does nothing
        ' in other states.
        _timer.Enabled = True
        timerYouTubeDashVideoMerge.Enabled = True
    End Sub

    Public Sub ChangeFrom(ByVal sourceUrl As String)
        Try
            ' An rtmpdump command line is first reduced to its page URL. If there is none, the -r
            ' stream URL is used, and if that is missing too, the plain label "rtmp" is used.
            If sourceUrl.StartsWith("rtmpdump") Then
                Dim commandLine As String = sourceUrl
                sourceUrl = Tools.GetRtmpPageUrl(commandLine)
                If sourceUrl = "" Then
                    ' Without a page URL the stream's own rtmp:// URL (-r) names the source.
                    Dim refererUrl As String = Tools.regGet(Tools.regGet(commandLine, "-r[\s]+""[^""]+"), "rtmp.*").Trim
                    If refererUrl <> "" Then
                        FromWebsite = refererUrl
                        sourceUrl = refererUrl
                    Else
                        FromWebsite = "rtmp"
                    End If
                End If
            End If
            ' Any parse failure is swallowed, so a source that is not a URI leaves column 5
            ' showing the constructor's FromWebsite text.
            If sourceUrl <> "" Then
                Dim uriResult As New Uri(sourceUrl)
                Dim hostName As String = uriResult.Host
                Me.SubItems(5).Text = hostName
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The flag is set before the status change, so the change this call causes is the one that
    ''' goes unannounced. A stop in Waitting never touches the Downloader.
    ''' </summary>
    Public Sub StopDownload(Optional ByVal canRaiseStatusChanged As Boolean = True)
        _canRaiseStatusChanged = canRaiseStatusChanged
        If Status = DownloadStatus.Waitting Then
            Status = DownloadStatus.Paused
        Else
            If clsDownload IsNot Nothing Then
                clsDownload.StopDownload()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns True when the source file does not exist, so callers treat "nothing to move" as
    ''' success.
    ''' </summary>
    Private Function MoveFile(ByVal oldFile As String, ByVal newFile As String) As Boolean
        If IO.File.Exists(oldFile) Then
            Try
                IO.File.Move(oldFile, newFile)
                Return True
            Catch ex As Exception
                Return False
            End Try
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Renames the output to match the title column. For example, with FullName "D:\dl\a.mp4" and
    ''' column text "b", the target is "D:\dl\b.mp4". If the final file does not exist yet, the temp
    ''' file is moved to "D:\dl\b.mp4.temp" instead.
    ''' </summary>
    Public Sub ChangeFileName()
        If FullName = "" Then
            Exit Sub
        End If
        Dim newFileName As String = ""
        ' Despite its name, this variable holds the displayed title, not a path.
        Dim oldFullName As String = Me.SubItems(1).Text
        Dim ext As String = IO.Path.GetExtension(FullName)
        Dim oldFileName As String = IO.Path.GetFileNameWithoutExtension(FullName)
        If oldFullName <> oldFileName Then
            Me.Renamed = True
            newFileName = IO.Path.Combine(IO.Directory.GetParent(FullName).ToString, oldFullName + ext)
            If IO.File.Exists(FullName) Then
                If MoveFile(Me.FullName, newFileName) Then
                    FullName = newFileName
                Else
                    _needDetectChangeFileName = True
                End If
            Else
                Dim tempNewName As String = newFileName + ".temp"
                If MoveFile(TempName, tempNewName) Then
                    TempName = tempNewName
                    ' The field is written directly so the FullName setter does not recompute
                    ' TempName from the new name. Cutting at the last dot gives "D:\dl\b.mp4".
                    _fullName = TempName.Substring(0, TempName.LastIndexOf("."))
                Else
                    _needDetectChangeFileName = True
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Adds a timestamped line to DownloadLog for this item.
    ''' </summary>
    Private Sub Debug(ByVal content As String)
        Dim currentTime As String = Now.ToString
        DownloadLog.Append(currentTime + ": " + content + vbNewLine)
    End Sub

    Private Sub TimerTick(ByVal sender As Object, ByVal e As EventArgs)
        Try
            ' Once complete, each tick resets the displayed times. When not playing, it deletes
            ' the temp file and turns the timer off, but only if that file was found.
            If Status = DownloadStatus.Complete Then
                ProgressBar.Value = ProgressBar.Maximum
                LeftTime = "00:00:00"
                ElapsedTime = "00:00:00"
                If isPlaying = False Then
                    Try
                        If IO.File.Exists(TempName) Then
                            Debug("Info=> Temp file exist")
                            IO.File.Delete(TempName)
                            Debug("Info=> Delete temp file")
                            _timer.Enabled = False
                        Else
                            Debug("Info=> Temp file does not exist")
                        End If
                    Catch ex As Exception
                        Debug("Error=> " + ex.Message)
                    End Try
                End If
                Exit Sub
            End If
            ' The counter is incremented before any division, so the divisor is at least 1.
            ElapsedSeconds += 1
            If ElapsedSeconds > 0 Then
                ' Speed is the average since start, not counting bytes already present at resume.
                ' For example, InitDownloadByte 4,000,000 and DownloadBytes 10,000,000 after 6 s
                ' give 1,000,000 B/s. With TotalBytes 30,000,000, 20 s are left.
                If DownloadFromType = DownloadType.HTTP AndAlso RTMPDuration = 0 Then
                    ProgressBar.Value = DownloadBytes
                    Dim speedByteASecond As Double = (DownloadBytes - InitDownloadByte) / ElapsedSeconds
                    If speedByteASecond > 0 Then
                        Speed = Tools.FormatSizeFromByte(speedByteASecond, 2) + "/s"
                        LeftTime = Tools.FormatTimeFromSecondsToHHMMSS(Convert.ToInt64((TotalBytes - DownloadBytes) / speedByteASecond))
                    End If
                    ElapsedTime = Tools.FormatTimeFromSecondsToHHMMSS(ElapsedSeconds)
                ElseIf DownloadFromType = DownloadType.F4M Then
                    If HDSClipsCount > 0 Then
                        ' Progress counts clips, not bytes. For example, 3 of 12 clips gives 25.
                        ProgressBar.Value = (HDSCurrentDownloadingCount / HDSClipsCount) * 100
                    End If
                    If IO.File.Exists(FullName) Then
                        Dim fi As IO.FileInfo = New IO.FileInfo(FullName)
                        Size = Tools.FormatSizeFromByte(fi.Length, 2)
                        ' Speed is the size of the output file so far divided by the whole elapsed
                        ' time.
                        Dim bytesPerSecond As Double = fi.Length / ElapsedSeconds 'byte/second
                        Speed = Tools.FormatSizeFromByte(bytesPerSecond, 2) + "/s"
                    End If
                    ElapsedTime = Tools.FormatTimeFromSecondsToHHMMSS(ElapsedSeconds)
                Else
                    ' This branch covers RTMP, MMS, RTSP and M3U8, and also HTTP when RTMPDuration
                    ' is set. For example, 5,000,000 bytes at 25% after 10 s gives 500,000 B/s and
                    ' a 20,000,000 byte total. The remaining 15,000,000 bytes then take 30 s.
                    ProgressBar.Value = RTMPDownloadPercent
                    Dim speedByteASecond As Double = (RTMPDownloadSize / ElapsedSeconds)
                    If speedByteASecond > 0 And RTMPDownloadPercent > 0 Then
                        Speed = Tools.FormatSizeFromByte(speedByteASecond, 2) + "/s"
                        Dim totalSize As Double = (RTMPDownloadSize / (RTMPDownloadPercent / 100))
                        Dim leftSize As String = totalSize - RTMPDownloadSize
                        If leftSize <> "" Then
                            If IsNumeric(leftSize) Then
                                Dim leftSeconds As String = CDbl(leftSize) / speedByteASecond
                                If IsNumeric(leftSeconds) Then
                                    LeftTime = Tools.FormatTimeFromSecondsToHHMMSS(CDbl(leftSeconds))
                                End If
                            End If
                        End If
                    Else
                        ' With no reported percent (a live stream), size and speed come from the file on disk.
                        If IO.File.Exists(FullName) Then
                            Dim fi As IO.FileInfo = New IO.FileInfo(FullName)
                            Size = Tools.FormatSizeFromByte(fi.Length, 2)
                            Dim bytesPerSecond As Double = fi.Length / ElapsedSeconds 'byte/second
                            Speed = Tools.FormatSizeFromByte(bytesPerSecond, 2) + "/s"
                        End If
                    End If
                    ElapsedTime = Tools.FormatTimeFromSecondsToHHMMSS(ElapsedSeconds)
                End If
            End If
        Catch ex As Exception
            ' Errors are only logged, so one bad tick does not stop the timer.
            Tools.log(ex.ToString, True)
        End Try

    End Sub

    ''' <summary>
    ''' Counts merge-animation ticks from 0 to 5 before wrapping to 0.
    ''' </summary>
    Dim _dashvideoMergeTickCount As Long = 0

    Private Sub TimerTickYouTubeDashVideoMerge(ByVal sender As Object, ByVal e As EventArgs)
        If Status = DownloadStatus.Converting Then
            If _dashvideoMergeTickCount < 6 Then
                ' PadRight never shortens the string, so ticks 0 and 1 both show "*", and ticks 2
                ' to 5 show two to five stars. The wrap tick leaves the column unchanged, then the
                ' cycle repeats every 700 ms at the 100 ms interval.
                SubItems(4).Text = "*".PadRight(_dashvideoMergeTickCount, "*"c)
                _dashvideoMergeTickCount += 1
            Else
                _dashvideoMergeTickCount = 0
            End If
        End If

    End Sub
End Class
