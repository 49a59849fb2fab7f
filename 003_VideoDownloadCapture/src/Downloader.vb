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
                    Throw New NotSupportedException(_type.ToString)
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
            If _process IsNot Nothing AndAlso Not _process.HasExited Then _process.Kill()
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
        Dim p As New Process
        With p.StartInfo
            .FileName = IO.Path.Combine(Application.StartupPath, Func.FFMpegName)
            .Arguments = String.Format("{0} -c copy -y ""{1}""", inputs, _item.FullName)
            .UseShellExecute = False
            .CreateNoWindow = True
            .RedirectStandardError = True
        End With
        Log("Info=> " & p.StartInfo.FileName & " " & p.StartInfo.Arguments)
        _process = p
        p.Start()
        Dim line As String = p.StandardError.ReadLine()
        While line IsNot Nothing
            Dim m = Text.RegularExpressions.Regex.Match(line, "(Duration: |time=)(\d+:\d+:\d+)")
            If m.Success Then
                Dim secs As Long = CLng(TimeSpan.Parse(m.Groups(2).Value).TotalSeconds)
                If m.Groups(1).Value = "time=" Then
                    UI(Sub() _item.YouTubeDashVideoMergeTime = secs)
                Else
                    UI(Sub() _item.YouTubeDashVidelDuration = secs)
                End If
            End If
            line = p.StandardError.ReadLine()
        End While
        p.WaitForExit()
        If _stop Then Exit Sub
        If p.ExitCode <> 0 Then Throw New Exception("ffmpeg exit code " & p.ExitCode)
        For Each f In parts
            IO.File.Delete(f)
        Next
        Complete()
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
            If evenStopped Then
                lv.Invoke(action)
            Else
                lv.BeginInvoke(New Action(Sub() If Not _stop Then action()))
            End If
        Else
            action()
        End If
    End Sub
End Class
