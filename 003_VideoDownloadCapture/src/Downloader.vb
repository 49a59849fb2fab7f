''' <summary>
''' The download engine of one list item. It raises no events: it reports by writing the item's
''' properties, and whatever the list shows (status, title, size) is written on the UI thread.
''' StartDownload runs on its own thread and is called again on the same instance to resume.
''' </summary>
Public Class Downloader
    Private _type As DownloadType
    Private _item As ctl_download_item
    Private _url As String
    Private _title As String
    Private _isRecorded As Boolean
    Private _stop As Boolean = False
    Private _worker As Threading.Thread = Nothing
    Private _request As Net.HttpWebRequest = Nothing
    Private _process As Process = Nothing

    <Runtime.InteropServices.DllImport("libc", EntryPoint:="kill")>
    Private Shared Function SendSignal(ByVal pid As Integer, ByVal signal As Integer) As Integer
    End Function

    Public Sub New(ByVal type As DownloadType, ByVal item As ctl_download_item, ByVal url As String, ByVal title As String, ByVal isRecorded As Boolean)
        _type = type
        _item = item
        _url = url
        _title = title
        _isRecorded = isRecorded
    End Sub

    Public Sub StartDownload()
        _stop = False
        _worker = Threading.Thread.CurrentThread
        Try
            IO.Directory.CreateDirectory(Config.DownloadTempPath)
            Select Case _type
                Case DownloadType.HTTP
                    DownloadHTTP()
                Case Else
                    DownloadStream()
            End Select
        Catch ex As Exception
            If Not _stop Then
                Log("Error=> " & ex.Message)
                UI(Sub() _item.Status = DownloadStatus.Error)
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Ends the transfer, waits for the worker to let go of its files, then marks the item Paused.
    ''' </summary>
    Public Sub StopDownload()
        _stop = True
        Try
            If _request IsNot Nothing Then _request.Abort()
            If _process IsNot Nothing AndAlso Not _process.HasExited Then
                ' ffmpeg quits on q and the other tools on SIGTERM, so that each closes its file whole:
                ' a cut mp4 doesn't play, and rtmpdump resumes (-e) only an FLV that ends in a whole tag.
                Try
                    If _process.StartInfo.FileName.EndsWith(Func.FFMpegName) Then _process.StandardInput.Write("q") Else SendSignal(_process.Id, 15)
                Catch ex As Exception
                End Try
                If Not _process.WaitForExit(5000) Then _process.Kill()
            End If
        Catch ex As Exception
        End Try
        If _worker IsNot Nothing AndAlso _worker IsNot Threading.Thread.CurrentThread Then _worker.Join(5000)
        UI(Sub() _item.Status = DownloadStatus.Paused, True)
    End Sub

#Region "HTTP"
    Private Sub DownloadHTTP()
        Dim vi As GarvoVia.VideoInfo
        If _isRecorded Then
            vi = Func.AV.GetInfoFromRecordedURL(_url)
        Else
            vi = Func.AV.GetInfo(_url)
        End If
        If _stop Then Exit Sub
        Dim realUrl As String = _url
        Dim ext As String = ""
        If vi IsNot Nothing Then
            Log(vi.getLogs)
            If vi.Title <> "" AndAlso Not _item.keepTitle AndAlso _item.FullName = "" Then _title = vi.Title
            If _item.Cookie = "" Then _item.Cookie = vi.cookies
            If _item.UserAgent = "" Then _item.UserAgent = vi.userAgent
            ext = vi.ExtName
            If vi.ism3u8 OrElse vi.isf4m OrElse vi.isrtmp Then
                ' A stream goes to its tool, and a resume starts there directly.
                _type = If(vi.ism3u8, DownloadType.M3U8, If(vi.isf4m, DownloadType.F4M, DownloadType.RTMP))
                _item.DownloadFromType = _type
                _url = vi.urlVideo
                If vi.isrtmp AndAlso vi.rtmp_play_path <> "" Then _url = String.Format("rtmpdump -r ""{0}"" -y ""{1}"" -W ""{2}"" -p ""{3}""", vi.urlVideo, vi.rtmp_play_path, vi.rtmp_player_url, vi.rtmp_webpage_url)
                DownloadStream()
                Exit Sub
            End If
            Dim seg As GarvoVia.VideoInfo.VideoSegments = Nothing
            If vi.SegmentVideoUrls IsNot Nothing AndAlso vi.SegmentVideoUrls.Length > 0 Then
                If vi.host.Contains("youku") Then
                    seg = GarvoVia.VideoQualityURL.getYouKuVideoInfo(vi, _item.YoukuVideoFormat)
                ElseIf vi.host.Contains("cntv") Then
                    seg = GarvoVia.VideoQualityURL.getCNTVVideoInfo(vi)
                Else
                    seg = vi.SegmentVideoUrls(0)
                End If
                _item.SegmentVideoUrl = vi.SegmentVideoUrls
                _item.SegmentVideoSize = seg.size
                DownloadSegments(seg, If(seg.format <> "" AndAlso seg.format.Length <= 4, seg.format, ext))
                Exit Sub
            ElseIf vi.YouTubeVideoUrls IsNot Nothing Then
                realUrl = GarvoVia.VideoQualityURL.getYouTubeVideoUrl(vi, _item.YouTubeVideoFormat, _item.YouTubeVideoResolution)
                If DownloadYouTubeDash(vi.YouTubeVideoUrls, realUrl) Then Exit Sub
            ElseIf vi.DailymotionVideoUrls IsNot Nothing Then
                realUrl = GarvoVia.VideoQualityURL.getDailymotionVideoUrl(vi, _item.DailymotionVideoFormat)
            ElseIf vi.VimeoVideoUrls IsNot Nothing Then
                realUrl = GarvoVia.VideoQualityURL.getVimeoVideoUrl(vi, _item.VimeoVideoFormat)
            ElseIf vi.VevoVideoUrls IsNot Nothing Then
                realUrl = GarvoVia.VideoQualityURL.getVevoVideoUrl(vi, _item.VevoVideoFormat)
            ElseIf vi.urlVideo <> "" Then
                realUrl = vi.urlVideo
            End If
        End If
        _item.RealURL = realUrl
        Log("Info=> " & realUrl)
        If Not Fetch(realUrl, Nothing, 0, ext) Then Exit Sub
        If _item.Range Then
            If IO.File.Exists(_item.FullName) Then IO.File.Delete(_item.FullName)
            IO.File.Move(_item.TempName, _item.FullName)
        End If
        Complete()
    End Sub

    ''' <summary>
    ''' GETs url into file with the item's Referer, Cookie, User-Agent and Origin, asking for the
    ''' rest of a file already there. With file Nothing it is the item's own file: its name comes
    ''' from the response, and the transfer goes to TempName when the server takes ranges, else
    ''' straight to FullName. done counts the bytes of earlier parts. False means it was stopped.
    ''' </summary>
    Private Function Fetch(ByVal url As String, ByVal file As String, ByVal done As Long, ByVal ext As String) As Boolean
        Dim start As Long = 0
        Dim partFile As String = If(file, _item.TempName)
        If partFile <> "" AndAlso IO.File.Exists(partFile) Then start = New IO.FileInfo(partFile).Length
        Dim req = CType(Net.WebRequest.Create(url), Net.HttpWebRequest)
        req.UserAgent = If(_item.UserAgent <> "", _item.UserAgent, GarvoVia.GarvoVia.UserAgent)
        If _item.Referer <> "" Then req.Referer = _item.Referer
        If _item.Cookie <> "" Then req.Headers(Net.HttpRequestHeader.Cookie) = _item.Cookie
        If _item.Origin <> "" Then req.Headers("Origin") = _item.Origin
        If start > 0 Then req.AddRange(start)
        _request = req
        Dim resp As Net.HttpWebResponse
        Try
            resp = CType(req.GetResponse(), Net.HttpWebResponse)
        Catch ex As Net.WebException When start > 0 AndAlso ex.Response IsNot Nothing AndAlso CType(ex.Response, Net.HttpWebResponse).StatusCode = 416
            Return True
        End Try
        Using resp
            If resp.ContentType.StartsWith("text/html") Then Throw New Exception("No video found at " & url)
            Dim ranged As Boolean = resp.StatusCode = Net.HttpStatusCode.PartialContent
            If Not ranged Then start = 0
            If file Is Nothing Then
                Dim t As String = GarvoVia.GarvoVia.GetExtname(resp.ContentType, url)
                SetFullName(If(t <> "", t, ext))
                _item.Range = ranged OrElse resp.Headers("Accept-Ranges") = "bytes"
                file = If(_item.Range, _item.TempName, _item.FullName)
            End If
            Dim length As Long = resp.ContentLength
            _item.InitDownloadByte = done + start
            _item.DownloadBytes = done + start
            UI(Sub()
                   If length > 0 Then _item.TotalBytes = done + start + length
                   If _item.Status <> DownloadStatus.Downloading Then _item.Status = DownloadStatus.Downloading
               End Sub)
            Using input = resp.GetResponseStream(), output As New IO.FileStream(file, If(start > 0, IO.FileMode.Append, IO.FileMode.Create), IO.FileAccess.Write)
                Dim buffer(65535) As Byte
                Dim n As Integer = input.Read(buffer, 0, buffer.Length)
                While n > 0
                    output.Write(buffer, 0, n)
                    start += n
                    _item.DownloadBytes = done + start
                    If _stop Then Return False
                    n = input.Read(buffer, 0, buffer.Length)
                End While
            End Using
        End Using
        Return Not _stop
    End Function

    ''' <summary>
    ''' Names the file after the title in the download folder, unless the item already has one.
    ''' A name in use gets " (1)", " (2)"… The title shown becomes the file name, as ChangeFileName
    ''' expects.
    ''' </summary>
    Private Sub SetFullName(ByVal ext As String)
        If _item.FullName = "" Then
            Dim name As String = Tools.RemoveInvalidChars(_title).Trim
            If name = "" Then name = Tools.GetAutoNameFromTime(False)
            If ext = "" Then ext = "mp4"
            Dim folder As String = Tools.CheckFolderPath(Config.DownloadPath)
            Dim full As String = String.Format("{0}{1}.{2}", folder, name, ext)
            Dim i As Integer = 1
            While IO.File.Exists(full)
                full = String.Format("{0}{1} ({2}).{3}", folder, name, i, ext)
                i += 1
            End While
            _item.FullName = full
        End If
        Dim title As String = IO.Path.GetFileNameWithoutExtension(_item.FullName)
        If Not _item.Renamed Then UI(Sub() _item.Title = title)
    End Sub

    Private Sub Complete()
        Dim size As Long = New IO.FileInfo(_item.FullName).Length
        UI(Sub()
               _item.DownloadBytes = size
               _item.TotalBytes = size
               _item.CanPlay = True
               _item.Status = DownloadStatus.Complete
           End Sub)
    End Sub
#End Region

#Region "Segments and YouTube DASH parts, joined by ffmpeg"
    Private Sub DownloadSegments(ByVal seg As GarvoVia.VideoInfo.VideoSegments, ByVal ext As String)
        SetFullName(ext)
        With _item
            If .SegmentDownloadedCompletedSegs Is Nothing Then .SegmentDownloadedCompletedSegs = New Hashtable
            If .SegmentDownloadedUnCompletedSegs Is Nothing Then .SegmentDownloadedUnCompletedSegs = New Hashtable
            .Range = True
        End With
        Dim done As Long = 0
        Dim files As New List(Of String)
        For i As Integer = 0 To seg.videoUrls.Count - 1
            Dim f As String = String.Format("{0}-{1}.temp", _item.TempName, i)
            files.Add(f)
            If Not _item.SegmentDownloadedCompletedSegs.ContainsKey(i) Then
                _item.SegmentDownloadedUnCompletedSegs(i) = f
                If Not Fetch(seg.videoUrls(i).ToString, f, done, ext) Then Exit Sub
                _item.SegmentDownloadedUnCompletedSegs.Remove(i)
                _item.SegmentDownloadedCompletedSegs(i) = f
            End If
            done += New IO.FileInfo(f).Length
        Next
        Dim list As String = _item.TempName & ".txt"
        IO.File.WriteAllLines(list, files.ConvertAll(Function(f) "file '" & IO.Path.GetFullPath(f).Replace("'", "'\''") & "'"))
        Merge(String.Format("-f concat -safe 0 -i ""{0}""", list), files)
        IO.File.Delete(list)
    End Sub

    ''' <summary>
    ''' A chosen URL that is one of the DASH video streams is fetched with the matching audio
    ''' stream, then both are merged. Returns False when the URL holds video and audio together.
    ''' </summary>
    Private Function DownloadYouTubeDash(ByVal urls As GarvoVia.VideoInfo.YouTube, ByVal videoUrl As String) As Boolean
        Dim stream As Reflection.PropertyInfo = Nothing
        For Each p In GetType(GarvoVia.VideoInfo.YouTube).GetProperties()
            If p.Name.StartsWith("dash_") AndAlso Not p.Name.EndsWith("_Audio") AndAlso videoUrl <> "" AndAlso CStr(p.GetValue(urls, Nothing)) = videoUrl Then stream = p
        Next
        If stream Is Nothing Then Return False
        Dim webm As Boolean = stream.Name.Contains("WEBM")
        Dim ext As String = If(webm, "webm", "mp4")
        SetFullName(ext)
        Dim base As String = _item.FullName.Substring(0, _item.FullName.Length - ext.Length - 1)
        With _item
            .YouTubeIsDashFormat = True
            .YouTubeIsDashFormatWebM = webm
            .YouTubeIsDashFormatMP4 = Not webm
            .YouTubeDashVideoURL = videoUrl
            .YouTubeDashAudioURL = If(webm, urls.dash_WEBM_Audio, urls.dash_MP4_Audio)
            If .YouTubeDashVideoFile = "" Then .YouTubeDashVideoFile = base & ".video." & ext
            If .YouTubeDashAudioFile = "" Then .YouTubeDashAudioFile = base & ".audio." & If(webm, "webm", "m4a")
            .Range = True
        End With
        Dim done As Long = 0
        For Each part In {New String() {_item.YouTubeDashVideoURL, _item.YouTubeDashVideoTempFile, _item.YouTubeDashVideoFile},
                          New String() {_item.YouTubeDashAudioURL, _item.YouTubeDashAudioTempFile, _item.YouTubeDashAudioFile}}
            If Not IO.File.Exists(part(2)) Then
                If Not Fetch(part(0), part(1), done, ext) Then Return True
                IO.File.Move(part(1), part(2))
            End If
            done += New IO.FileInfo(part(2)).Length
        Next
        _item.YouTubeDashVideoLength = New IO.FileInfo(_item.YouTubeDashVideoFile).Length
        _item.YouTubeDashAudioLength = New IO.FileInfo(_item.YouTubeDashAudioFile).Length
        Merge(String.Format("-i ""{0}"" -i ""{1}""", _item.YouTubeDashVideoFile, _item.YouTubeDashAudioFile), New List(Of String) From {_item.YouTubeDashVideoFile, _item.YouTubeDashAudioFile})
        Return True
    End Function

    ''' <summary>
    ''' Runs ffmpeg (the ZenvitorAC.dll tool next to the program) to copy the inputs into FullName
    ''' while the item shows Converting; the bar follows ffmpeg's time= against the Duration.
    ''' The parts are deleted once the file is there.
    ''' </summary>
    Private Sub Merge(ByVal inputs As String, ByVal parts As List(Of String))
        UI(Sub() _item.Status = DownloadStatus.Converting)
        Dim code As Integer = RunTool(Func.FFMpegName, String.Format("{0} -c copy -y ""{1}""", inputs, IO.Path.GetFullPath(_item.FullName)),
            Sub(line)
                Dim m = Text.RegularExpressions.Regex.Match(line, "(Duration: |time=)(\d+:\d+:\d+)")
                If m.Success Then
                    Dim secs As Long = CLng(TimeSpan.Parse(m.Groups(2).Value).TotalSeconds)
                    If m.Groups(1).Value = "time=" Then
                        UI(Sub() _item.YouTubeDashVideoMergeTime = secs)
                    Else
                        UI(Sub() _item.YouTubeDashVidelDuration = secs)
                    End If
                End If
            End Sub)
        If _stop Then Exit Sub
        If code <> 0 Then Throw New Exception("ffmpeg exit code " & code)
        For Each f In parts
            IO.File.Delete(f)
        Next
        Complete()
    End Sub
#End Region

#Region "Streams: RTMP (rtmpdump), M3U8/MMS/RTSP (ffmpeg), F4M (HDS), WGET (wget)"
    ''' <summary>
    ''' Runs the type's tool next to the program into FullName (named from the title, else from
    ''' the stream's own name). rtmpdump takes a rtmp:// URL or a whole "rtmpdump -r … -o …"
    ''' command line, whose -o is replaced by FullName. Resume: rtmpdump continues a stream of
    ''' known duration (-e, where the server allows), wget (-c) and the HDS tool continue their file;
    ''' ffmpeg and live RTMP start again.
    ''' </summary>
    Private Sub DownloadStream()
        Dim args As String = _url, name As String = _url, ext As String = "mp4", tool As String = Func.FFMpegName
        Dim hdr As New List(Of String)
        If _item.Referer <> "" Then hdr.Add("Referer: " & _item.Referer)
        If _item.Cookie <> "" Then hdr.Add("Cookie: " & _item.Cookie)
        If _item.Origin <> "" Then hdr.Add("Origin: " & _item.Origin)
        If _item.UserAgent <> "" Then hdr.Add("User-Agent: " & _item.UserAgent)
        If _type = DownloadType.RTMP Then
            Dim o = Text.RegularExpressions.Regex.Match(args, "\s(-o|--flv)\s+(""[^""]*""|\S+)")
            If o.Success Then
                name = o.Groups(2).Value.Trim(""""c)
                args = args.Remove(o.Index, o.Length)
            End If
            args = If(args.StartsWith("rtmpdump"), args.Substring(8).Trim, String.Format("-r ""{0}""", args))
        End If
        If _title = "" Then _title = IO.Path.GetFileNameWithoutExtension(If(name.Contains("://"), New Uri(name).AbsolutePath, name))
        Select Case _type
            Case DownloadType.RTMP
                tool = Func.RTMPDump
                ext = "flv"
            Case DownloadType.F4M
                tool = Func.HDSDump
                ext = "flv"
                args = String.Format("--newline {0}""{1}""", String.Join("", hdr.ConvertAll(Function(h) "--add-header """ & h & """ ")), _url)
            Case DownloadType.WGET
                tool = Func.WGET
                ext = _item.WgetExtName
                args = String.Format("-c --progress=dot {0}""{1}"" -O", String.Join("", hdr.ConvertAll(Function(h) "--header=""" & h & """ ")), _url)
            Case Else
                Dim opts As String = If(hdr.Count > 0 AndAlso _type = DownloadType.M3U8, String.Format("-headers ""{0}"" ", String.Join(vbCrLf, hdr) & vbCrLf), "")
                If _type = DownloadType.MMS Then ext = "wmv"
                ' An RTSP source that has sent nothing for 10 s has ended (a live one never says so).
                If _type = DownloadType.RTSP Then opts = "-timeout 10000000 "
                ' ffmpeg knows MMS as mmsh (over HTTP) and mmst (over TCP); servers offer the first most.
                args = String.Format("{0}-i ""{1}"" -c copy -y", opts, If(_type = DownloadType.MMS, args.Replace("mms://", "mmsh://"), args))
        End Select
        SetFullName(ext)
        ' GetFullPath turns the backslashes of the program's paths into slashes (MONO_IOMAP) for the tool.
        Dim out As String = String.Format("{0}""{1}""", If(_type = DownloadType.RTMP OrElse _type = DownloadType.F4M, " -o ", " "), IO.Path.GetFullPath(_item.FullName))
        Dim resumeRtmp As Boolean = _type = DownloadType.RTMP AndAlso _item.RTMPDuration > 0 AndAlso IO.File.Exists(_item.FullName)
        Dim code As Integer = RunTool(tool, args & If(resumeRtmp, " -e", "") & out, AddressOf ReadProgress)
        ' rtmpdump resumes only where the server starts again at the frame it asks for (nginx-rtmp
        ' doesn't); else the stream starts over.
        If resumeRtmp AndAlso code = 1 AndAlso Not _stop Then code = RunTool(tool, args & out, AddressOf ReadProgress)
        If _stop Then Exit Sub
        ' rtmpdump calls a stream that stops a frame short of the duration it announced incomplete (2).
        If code = 2 AndAlso _type = DownloadType.RTMP AndAlso _item.RTMPDownloadPercent >= 99 Then code = 0
        If code <> 0 OrElse Not IO.File.Exists(_item.FullName) Then Throw New Exception(tool & " exit code " & code)
        Complete()
    End Sub

    ''' <summary>
    ''' Reads one line of a stream tool's output into the item. Duration: rtmpdump's metadata
    ''' ("INFO:   duration   20.08", kept in RTMPmetadataInfo) or ffmpeg's "Duration: 00:00:20.07".
    ''' Progress: rtmpdump's "334.087 kB / 20.07 sec (99.9%)", ffmpeg's "size= 512kB time=00:00:10.00"
    ''' (percent of the duration), wget's "  100K .......... 45% …" (offset plus a kilobyte a dot)
    ''' and the HDS tool's "(frag 3/10)" (HDS clip counts). The first progress line makes the item
    ''' Downloading; other lines go to the item's log.
    ''' </summary>
    Public Sub ReadProgress(ByVal line As String)
        Dim r = Function(pattern As String) Text.RegularExpressions.Regex.Match(line, pattern)
        Dim size As Double = -1
        Dim m As Text.RegularExpressions.Match = r("^INFO:\s+(\w+)\s+(.+)$")
        If m.Success Then
            If _item.RTMPmetadataInfo Is Nothing Then _item.RTMPmetadataInfo = New Text.StringBuilder
            _item.RTMPmetadataInfo.AppendLine(m.Groups(1).Value & ": " & m.Groups(2).Value.Trim)
            If m.Groups(1).Value = "duration" Then _item.RTMPDuration = CInt(Val(m.Groups(2).Value))
        End If
        m = r("Duration: (\d+:\d+:\d+)")
        If m.Success Then _item.RTMPDuration = Tools.FormatTimeFromHHMMSSToSeconds(m.Groups(1).Value)
        m = r("([\d.]+) kB / ([\d.]+) sec(?: \(([\d.]+)%\))?")
        If m.Success Then
            size = Val(m.Groups(1).Value) * 1024
            _item.RTMPDownloadDuration = Val(m.Groups(2).Value)
            _item.RTMPDownloadPercent = CInt(Val(m.Groups(3).Value))
        End If
        m = r("size=\s*(\d+)\s*[kK]i?B\s+time=(\d+:\d+:\d+)")
        If m.Success Then
            size = Val(m.Groups(1).Value) * 1024
            _item.RTMPDownloadDuration = Tools.FormatTimeFromHHMMSSToSeconds(m.Groups(2).Value)
            If _item.RTMPDuration > 0 Then _item.RTMPDownloadPercent = CInt(Math.Min(100, _item.RTMPDownloadDuration * 100 / _item.RTMPDuration))
        End If
        m = r("^\s*(\d+)K ([ .,]+)\s(\d+)%")
        If m.Success Then
            size = (Val(m.Groups(1).Value) + m.Groups(2).Value.Count(Function(c) c = "."c OrElse c = ","c)) * 1024
            _item.RTMPDownloadPercent = CInt(m.Groups(3).Value)
        End If
        m = r("\(frag (\d+)/(\d+)\)")
        If m.Success Then
            _item.HDSCurrentDownloadingCount = CInt(m.Groups(1).Value)
            _item.HDSClipsCount = CInt(m.Groups(2).Value)
            size = 0
        End If
        If size < 0 Then
            Log(line)
        Else
            UI(Sub()
                   If size > 0 Then _item.RTMPDownloadSize = size
                   If _item.Status <> DownloadStatus.Downloading Then _item.Status = DownloadStatus.Downloading
               End Sub)
        End If
    End Sub

    ''' <summary>
    ''' Runs a tool that lies next to the program and hands each line it writes to read (from
    ''' either stream; a carriage return also ends a line). Returns its exit code.
    ''' </summary>
    Private Function RunTool(ByVal tool As String, ByVal args As String, ByVal read As Action(Of String)) As Integer
        Dim p As New Process
        With p.StartInfo
            .FileName = IO.Path.Combine(Application.StartupPath, tool)
            .Arguments = args
            .UseShellExecute = False
            .CreateNoWindow = True
            .RedirectStandardInput = True
            .RedirectStandardOutput = True
            .RedirectStandardError = True
        End With
        Log("Info=> " & p.StartInfo.FileName & " " & args)
        _process = p
        p.Start()
        Dim output As New Threading.Thread(Sub() Pump(p.StandardOutput, read)) With {.IsBackground = True}
        output.Start()
        Pump(p.StandardError, read)
        output.Join()
        p.WaitForExit()
        Return p.ExitCode
    End Function

    Private Sub Pump(ByVal reader As IO.StreamReader, ByVal read As Action(Of String))
        Dim line As String = reader.ReadLine()
        While line IsNot Nothing
            If line.Trim <> "" Then read(line)
            line = reader.ReadLine()
        End While
    End Sub
#End Region

    Private Sub Log(ByVal content As String)
        _item.DownloadLog.Append(Now.ToString & ": " & content & vbNewLine)
    End Sub

    ''' <summary>
    ''' Runs the action on the list's thread. Posted actions are dropped once the download has been
    ''' stopped, so a late update can't undo the Paused status.
    ''' </summary>
    Private Sub UI(ByVal action As Action, Optional ByVal evenStopped As Boolean = False)
        Dim lv As ListView = _item.ListView
        If lv IsNot Nothing AndAlso lv.InvokeRequired Then
            ' A list whose window is gone (the program closing) takes no more updates.
            If Not lv.IsHandleCreated OrElse lv.IsDisposed Then Return
            Try
                If evenStopped Then
                    lv.Invoke(action)
                Else
                    lv.BeginInvoke(New Action(Sub() If Not _stop Then action()))
                End If
            Catch ex As InvalidOperationException
            End Try
        Else
            action()
        End If
    End Sub
End Class
