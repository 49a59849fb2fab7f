Imports System.IO
Imports System.Net
Imports System.Text.RegularExpressions
Imports Newtonsoft.Json.Linq
Imports System.Threading

Public Class YouTubeDLHelper
    ''' <summary>
    ''' Path of the shared helper executable, placed two folders above Application.UserAppDataPath
    ''' so it sits outside the product and version folders of the WinForms per-user data path; the
    ''' installer or the updater writes it here.
    ''' </summary>
    Private Shared commDirFile As String = String.Format("{0}\GarvoViaHelper.dll", Directory.GetParent(Directory.GetParent(Application.UserAppDataPath).ToString()).ToString)
    ''' <summary>
    ''' A downloaded update is parked at this path when it cannot be copied over the shared helper;
    ''' the next call to Update swaps it in before doing anything else.
    ''' </summary>
    Private Shared commDirUpdateFile As String = commDirFile + ".update"
    Private Shared updateTimer As System.Timers.Timer
    ''' <summary>
    ''' Cached version numbers of the shared and local helper; 0 means not yet read, and
    ''' updateTimerTicker resets both to 0 to force a fresh read.
    ''' </summary>
    Private Shared commFileVersion As UInteger = 0
    Private Shared appFileVersion As UInteger = 0

    ''' <summary>
    ''' Picks which helper to run: the shared copy wins ties and newer versions, and the local copy
    ''' next to the program is used only when it is newer and present or when no shared copy exists.
    ''' </summary>
    Friend Shared ReadOnly Property YouTubeDLFile() As String
        Get
            Dim localPortableFile As String = System.IO.Path.Combine(Application.StartupPath, "GarvoViaHelper.dll")
            If File.Exists(commDirFile) Then
                ' Versions are read once and cached, because each read starts a process; if both
                ' reads return 0 (unreadable or missing), the check repeats on every access.
                If commFileVersion = 0 AndAlso appFileVersion = 0 Then
                    commFileVersion = GetVersion(commDirFile)
                    appFileVersion = GetVersion(localPortableFile)
                End If

                ' Example: shared 20211217 against local 20210101 returns the shared path; shared
                ' 0 (failed read) against local 123 returns the local file if it exists.
                If commFileVersion >= appFileVersion Then
                    Return commDirFile
                ElseIf File.Exists(localPortableFile) Then
                    Return localPortableFile
                Else
                    Return commDirFile
                End If
            End If
            ' No shared copy exists, so the local file is returned even if it is missing; the
            ' caller's process start then fails.
            Return localPortableFile
        End Get
    End Property

    ''' <summary>
    ''' Runs the given executable with --version and packs its first three dotted numbers into one
    ''' integer, returning 0 on any failure, including a missing file, a start error or fewer than
    ''' three parts.
    ''' </summary>
    Private Shared Function GetVersion(exeFile) As UInteger
        Try
            If File.Exists(exeFile) Then
                Dim arguments As String = "--version"
                ' VersionOutput is a single shared field written by the output handler, so only
                ' one version query may run at a time.
                SyncLock versionLock
                    VersionOutput = ""
                    Using myProcess As New Process
                        With myProcess.StartInfo
                            .FileName = exeFile
                            .UseShellExecute = False
                            .RedirectStandardOutput = True
                            .RedirectStandardError = True
                            .CreateNoWindow = True
                            .Arguments = arguments
                            .WorkingDirectory = Application.StartupPath
                        End With
                        With myProcess
                            ' Both stdout and stderr feed the same handler, which overwrites
                            ' VersionOutput with each non-empty line, so the last such line from
                            ' either stream is what gets parsed.
                            AddHandler .OutputDataReceived, AddressOf GetVersionOutputDataHandler
                            AddHandler .ErrorDataReceived, AddressOf GetVersionOutputDataHandler
                            .Start()
                            .PriorityClass = ProcessPriorityClass.High
                            .BeginOutputReadLine()
                            .BeginErrorReadLine()
                            ' The parameterless WaitForExit also waits for the asynchronous
                            ' readers to reach end of stream, so VersionOutput is complete once it
                            ' returns.
                            .WaitForExit()
                        End With
                    End Using
                    VersionOutput = Tools.regGet(VersionOutput, "[\d\.]+", True)
                    If VersionOutput <> "" Then
                        ' The parts are joined as text, not padded: "2021.12.17" becomes 20211217
                        ' and "1.2.3" becomes 123. A version with only two parts throws on
                        ' retStr(2) and ends up returning 0 through the catch.
                        Dim retStr = VersionOutput.Split(".")
                        Dim verStr = retStr(0) + retStr(1) + retStr(2)
                        Return UInteger.Parse(verStr)
                    End If
                End SyncLock
            End If
        Catch ex As Exception

        End Try
        Return 0

    End Function

    ''' <summary>
    ''' Version of the helper in use when the update check began; DownloadUpdateFile accepts a
    ''' download only if it is newer than this.
    ''' </summary>
    Private Shared CurrentVersion As UInteger = 0
    Public Shared VersionOutput As String = ""
    Private Shared ReadOnly versionLock As New Object
    ''' <summary>
    ''' Runs the update check on a separate thread so the caller is not blocked by the process runs
    ''' and the network calls.
    ''' </summary>
    Public Shared Sub Update()
        Dim updateThread As New Thread(AddressOf _update)
        updateThread.Start()
    End Sub

    ''' <summary>
    ''' Either finishes a pending swap or asks the update server for a newer helper, never both in
    ''' one call.
    ''' </summary>
    Private Shared Sub _update()
        ' A parked update from an earlier run is moved into place first; the method then returns,
        ' so the server is only queried on a later call.
        If File.Exists(commDirUpdateFile) Then
            Try
                If File.Exists(commDirFile) Then
                    File.Delete(commDirFile)
                End If
                File.Move(commDirUpdateFile, commDirFile)
            Catch ex As Exception

            End Try
            Return
        End If

        Try
            ' The current version is sent to the server as the id query value, so the server can
            ' decide whether to offer an update.
            CurrentVersion = GetVersion(YouTubeDLFile)
            Dim url As String = "http://support.vendor.example/update/video-downoloader-helper/video-downloader-update.php?id=" & CurrentVersion

            Dim r As String = EasyHttp.Send(url, "", EasyHttp.HTTPMethod.GET, "", Nothing, "", "", "application/x-www-form-urlencoded")

            ' Only an answer wrapped in the expected root element is parsed; anything else, such
            ' as an empty body or an error page, silently means no update.
            If r.Contains("<zenvitor>") AndAlso r.Contains("</zenvitor>") Then
                Dim d As New Xml.XmlDocument
                d.Load(Tools.GetStreamFromString(r))
                Dim item As Xml.XmlNode = d.SelectSingleNode("/zenvitor")
                ' A missing id, url or md5 element makes Item return Nothing and throw here, which
                ' the catch swallows, so the download never starts.
                updateID = item.Item("id").InnerText
                updateUrl = item.Item("url").InnerText
                updateMD5 = item.Item("md5").InnerText
                DownloadUpdateFile()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Update details filled by _update from the server answer and read by DownloadUpdateFile; they
    ''' are shared fields, not parameters.
    ''' </summary>
    Private Shared updateID As String = ""
    Private Shared updateUrl As String = ""
    Private Shared updateMD5 As String = ""
    Private Shared updateTempFile As String = ""

    ''' <summary>
    ''' Downloads the offered helper to a random temp file, checks its MD5, runs it to read its
    ''' version, and installs it only when that version is newer than CurrentVersion.
    ''' </summary>
    Private Shared Sub DownloadUpdateFile()
        Try
            Using wc As New WebClient
                updateTempFile = System.IO.Path.Combine(System.IO.Path.GetTempPath(), System.IO.Path.GetRandomFileName() + ".exe")
                wc.DownloadFile(updateUrl, updateTempFile)
            End Using
            ' A file whose MD5 differs from the one the update answer gave is deleted unrun.
            If Not BitConverter.ToString(System.Security.Cryptography.MD5.Create().ComputeHash(File.ReadAllBytes(updateTempFile))).Replace("-", "").Equals(updateMD5, StringComparison.OrdinalIgnoreCase) Then
                File.Delete(updateTempFile)
                Exit Sub
            End If

            ' The downloaded file is executed with --version here, so it only runs after the hash
            ' check has passed.
            Dim ver As UInteger = GetVersion(updateTempFile)
            If ver > CurrentVersion Then
                Try
                    ' Overwriting the shared helper directly; on success the cached shared version
                    ' is set to the new one so YouTubeDLFile can compare it without rerunning the
                    ' file.
                    File.Copy(updateTempFile, commDirFile, True)
                    commFileVersion = ver
                    File.Delete(updateTempFile)
                Catch ex As Exception
                    ' If the overwrite throws, the file is parked as the .update copy and a timer
                    ' retries the swap every 3 seconds until it succeeds.
                    File.Copy(updateTempFile, commDirUpdateFile, True)
                    updateTimer = New Timers.Timer()
                    updateTimer.Interval = 3000
                    AddHandler updateTimer.Elapsed, New System.Timers.ElapsedEventHandler(AddressOf updateTimerTicker)
                    updateTimer.Start()
                End Try

            End If

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Timer handler that keeps retrying the swap; Stop is reached only after the delete and move
    ''' succeed, so any exception leaves the timer running for another try.
    ''' </summary>
    Private Shared Sub updateTimerTicker(ByVal sender As System.Object, ByVal e As System.Timers.ElapsedEventArgs)
        Try
            If File.Exists(commDirFile) Then
                File.Delete(commDirFile)
            End If
            File.Move(updateTempFile, commDirFile)
            updateTimer.Stop()
            ' Both cached versions are cleared so the next YouTubeDLFile read runs --version on
            ' the new files.
            commFileVersion = 0
            appFileVersion = 0
            ' The parked copy is removed last; if it were left behind, the next Update call would
            ' swap it in again.
            File.Delete(commDirUpdateFile)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Collects version output for GetVersion; callers rely on it only while versionLock is held.
    ''' </summary>
    Private Shared Sub GetVersionOutputDataHandler(ByVal sendingProcess As Object, ByVal outLine As DataReceivedEventArgs)
        If Not String.IsNullOrEmpty(outLine.Data) Then
            Dim row As String = outLine.Data.ToString.Trim
            VersionOutput = row

        End If

    End Sub

    ''' <summary>
    ''' Escapes a value for a Windows command line where the caller wraps it in double quotes.
    ''' </summary>
    Private Shared Function EscapeArgument(ByVal value As String) As String
        If value Is Nothing Then Return ""
        ' Backslashes before a quote are doubled and the quote is escaped: a\"b becomes a\\\"b, so
        ' the quote stays literal.
        value = Regex.Replace(value, "(\\*)""", "$1$1\""")
        ' Trailing backslashes are doubled so they do not escape the closing quote the caller
        ' adds: C:\dir\ becomes C:\dir\\.
        Return Regex.Replace(value, "(\\+)$", "$1$1")
    End Function

    ''' <summary>
    ''' Runs the helper with --dump-json for one URL and fills a VideoInfo from the JSON, or puts
    ''' the helper's last message or the exception text into errInfo.
    ''' </summary>
    Public Shared Function GetInfo(url As String) As VideoInfo
        Dim vi As New VideoInfo()
        vi.urlSource = url
        Try
            ' Each call gets its own random cookie file in the temp folder, which is passed to the
            ' helper and kept on the result.
            vi.cookiePath = System.IO.Path.Combine(System.IO.Path.GetTempPath(), System.IO.Path.GetRandomFileName() + ".txt")


            Dim argument As String

            Dim userNameArgument As String = ""
            Dim umHost As String = New Uri(url).Host.ToLower()

            ' Credentials are added only when both user name and password are set; a half-filled
            ' account adds nothing.
            If umHost.Contains("youtube.com") Then
                If ZenvitorAccounts.YouTube.UserName <> "" AndAlso ZenvitorAccounts.YouTube.Password <> "" Then
                    userNameArgument = String.Format("--username ""{0}"" --password ""{1}""", EscapeArgument(ZenvitorAccounts.YouTube.UserName), EscapeArgument(ZenvitorAccounts.YouTube.Password))
                End If
            End If

            If umHost.Contains("lynda.com") Then
                If ZenvitorAccounts.Lynda.UserName <> "" AndAlso ZenvitorAccounts.Lynda.Password <> "" Then
                    userNameArgument = String.Format("--username ""{0}"" --password ""{1}""", EscapeArgument(ZenvitorAccounts.Lynda.UserName), EscapeArgument(ZenvitorAccounts.Lynda.Password))
                End If
            End If


            If umHost.Contains("udemy.com") Then
                If ZenvitorAccounts.Udemy.UserName <> "" AndAlso ZenvitorAccounts.Udemy.Password <> "" Then
                    userNameArgument = String.Format("--username ""{0}"" --password ""{1}""", EscapeArgument(ZenvitorAccounts.Udemy.UserName), EscapeArgument(ZenvitorAccounts.Udemy.Password))
                End If
            End If

            If umHost.Contains("video.fc2.com") Then
                If ZenvitorAccounts.FC2.UserName <> "" AndAlso ZenvitorAccounts.FC2.Password <> "" Then
                    userNameArgument = String.Format("--username ""{0}"" --password ""{1}""", EscapeArgument(ZenvitorAccounts.FC2.UserName), EscapeArgument(ZenvitorAccounts.FC2.Password))
                End If
            End If


            If umHost.Contains("facebook.com") Then
                If ZenvitorAccounts.Facebook.UserName <> "" AndAlso ZenvitorAccounts.Facebook.Password <> "" Then
                    userNameArgument = String.Format("--username ""{0}"" --password ""{1}""", EscapeArgument(ZenvitorAccounts.Facebook.UserName), EscapeArgument(ZenvitorAccounts.Facebook.Password))
                End If
            End If

            If umHost.Contains("nicovideo.jp") Then
                If ZenvitorAccounts.NicoVideo.UserName <> "" AndAlso ZenvitorAccounts.NicoVideo.Password <> "" Then
                    userNameArgument = String.Format("--username ""{0}"" --password ""{1}""", EscapeArgument(ZenvitorAccounts.NicoVideo.UserName), EscapeArgument(ZenvitorAccounts.NicoVideo.Password))
                End If
            End If


            If umHost.Contains("vimeo.com") Then
                If ZenvitorAccounts.Vimeo.UserName <> "" AndAlso ZenvitorAccounts.Vimeo.Password <> "" Then
                    userNameArgument = String.Format("--username ""{0}"" --password ""{1}""", EscapeArgument(ZenvitorAccounts.Vimeo.UserName), EscapeArgument(ZenvitorAccounts.Vimeo.Password))
                End If

                ' The Vimeo view password is appended even when no login was added, so it can be
                ' sent on its own.
                If ZenvitorAccounts.Vimeo.ViewPassword <> "" Then
                    userNameArgument += String.Format(" --video-password ""{0}""", EscapeArgument(ZenvitorAccounts.Vimeo.ViewPassword))
                End If
            End If

            If umHost.Contains("noco.tv") Then
                If ZenvitorAccounts.NocoVideo.UserName <> "" AndAlso ZenvitorAccounts.NocoVideo.Password <> "" Then
                    userNameArgument = String.Format("--username ""{0}"" --password ""{1}""", EscapeArgument(ZenvitorAccounts.NocoVideo.UserName), EscapeArgument(ZenvitorAccounts.NocoVideo.Password))
                End If
            End If




            ' The cookie path is not passed through EscapeArgument; it comes from the temp folder
            ' and a random name, not from user input.
            argument = String.Format(" --dump-json --no-playlist ""{0}"" --cookies ""{1}"" {2}", EscapeArgument(url), vi.cookiePath, userNameArgument)
            Dim output As String = Nothing
            ' jsonOutput is one shared field, so runs are serialised; without the lock, parallel
            ' calls would mix each other's output.
            SyncLock getInfoLock
                ' Cleared so GetDumpJsonOutputDataHandler treats the first line of this run as the
                ' new value.
                jsonOutput = Nothing
                Using myProcess As New Process
                    With myProcess.StartInfo
                        .FileName = YouTubeDLFile
                        .UseShellExecute = False
                        .RedirectStandardOutput = True
                        .RedirectStandardError = True
                        .CreateNoWindow = True
                        .Arguments = argument
                        .WorkingDirectory = Application.StartupPath
                    End With
                    With myProcess
                        AddHandler .OutputDataReceived, AddressOf GetDumpJsonOutputDataHandler
                        AddHandler .ErrorDataReceived, AddressOf GetDumpJsonOutputDataHandler
                        .Start()
                        .PriorityClass = ProcessPriorityClass.High
                        .BeginOutputReadLine()
                        .BeginErrorReadLine()
                        .WaitForExit()
                    End With
                End Using
                output = jsonOutput
            End SyncLock

            vi.addLogs("video helper support...")
            ' Takes the text from the first { to the last } on the captured line; if there is no
            ' JSON, output holds the helper's last message, which becomes errInfo.
            Dim json As String = Tools.regGet(output, "\{.*\}", True)
            If json <> "" Then
                Dim jsonObj As JObject = JObject.Parse(json)
                If jsonObj IsNot Nothing Then
                    vi.Title = Tools.RemoveInvalidChars(CStr(jsonObj("title")))
                    vi.urlImage = CStr(jsonObj("thumbnail"))
                    vi.urlVideo = CStr(jsonObj("url"))
                    Try
                        ' Missing http_headers makes the second index act on Nothing and throw;
                        ' the catch leaves userAgent and cookies unset while the rest of the
                        ' result stays valid.
                        vi.userAgent = CStr(jsonObj("http_headers")("User-Agent"))
                        vi.cookies = CStr(jsonObj("http_headers")("Cookie"))
                    Catch ex As Exception

                    End Try

                    Try
                        ' An empty or relative urlVideo throws here, and the catch leaves every
                        ' stream flag False.
                        Dim videoUri As Uri = New Uri(vi.urlVideo)
                        Dim ext As String = Path.GetExtension(videoUri.AbsolutePath).Trim().ToLower()
                        If ext = ".m3u8" OrElse ext = ".m3u" Then
                            vi.ism3u8 = True
                        End If

                        If ext = ".f4m" Then
                            vi.isf4m = True
                        End If

                        ' Contains matches rtmp and every scheme built on it, for example rtmpe or
                        ' rtmps.
                        If videoUri.Scheme.Contains("rtmp") Then
                            Try
                                vi.rtmp_flash_version = CStr(jsonObj("flash_version"))
                                vi.rtmp_play_path = CStr(jsonObj("play_path"))
                                vi.rtmp_player_url = CStr(jsonObj("player_url"))
                                vi.rtmp_webpage_url = CStr(jsonObj("page_url"))
                            Catch ex As Exception

                            End Try

                            vi.isrtmp = True
                        End If
                    Catch ex As Exception

                    End Try

                    'get directData
                    If vi.isf4m OrElse vi.ism3u8 OrElse vi.isrtmp Then
                        ' When the main URL is a playlist or an RTMP stream, the first format
                        ' whose URL ends in .mp4 or .flv replaces it and all stream flags are
                        ' cleared, so it is treated as a plain file.
                        Dim formatsArray As JArray = jsonObj("formats")
                        If formatsArray IsNot Nothing AndAlso formatsArray.Count > 0 Then
                            For Each token As JToken In formatsArray.Children()
                                Dim u As String = CStr(token("url"))
                                Dim protocol As String = CStr(token("protocol"))
                                Dim ext As String = Path.GetExtension(u).ToLower()
                                If ext = ".mp4" OrElse ext = ".flv" Then

                                    vi.isf4m = False
                                    vi.ism3u8 = False
                                    vi.isrtmp = False
                                    vi.urlVideo = u

                                    Exit For
                                End If
                            Next
                        End If
                    End If

                    ' For YouTube the per-format URLs are also sorted into quality slots and a
                    ' fallback URL is chosen.
                    Dim extractor As String = CStr(jsonObj("extractor"))
                    If extractor = "youtube" Then
                        Dim jArr As JArray = jsonObj("formats")
                        Dim tempVideoUrlHashTable As Hashtable = New Hashtable()
                        Dim itag As String = ""
                        For Each token As JToken In jArr.Children()
                            Dim u As String = CStr(token("url"))
                            ' The itag number is read from the itag= parameter in each format URL;
                            ' a URL without it yields an empty key, which formatVideoUrl then
                            ' fails to parse and logs.
                            itag = Tools.regGet(Tools.regGet(u, "itag=\d+", True), "\d+", True)
                            ' Only the first URL seen for each itag is kept, in the order of the
                            ' formats array.
                            If Not tempVideoUrlHashTable.ContainsKey(itag) Then
                                tempVideoUrlHashTable.Add(itag, u)
                            End If
                        Next
                        formatVideoUrl(tempVideoUrlHashTable, vi)
                    End If

                End If
            Else
                ' No JSON line was found, so the captured text, often an error message from the
                ' helper, is reported; it may be Nothing if the helper printed nothing.
                vi.errInfo = output
            End If
        Catch ex As Exception
            vi.errInfo = ex.Message
        End Try
        Return vi
    End Function
    ''' <summary>
    ''' Shared capture buffer for GetInfo, guarded by getInfoLock for the whole run and by
    ''' jsonOutputLock for each line.
    ''' </summary>
    Private Shared jsonOutput As String = Nothing
    Private Shared ReadOnly getInfoLock As New Object
    ''' <summary>
    ''' Output and error events can fire on different threads at the same time, so each update of
    ''' jsonOutput is locked.
    ''' </summary>
    Private Shared ReadOnly jsonOutputLock As New Object

    ''' <summary>
    ''' Keeps the most useful line of helper output: once a JSON line has been captured, later
    ''' non-JSON lines such as warnings cannot replace it.
    ''' </summary>
    Private Shared Sub GetDumpJsonOutputDataHandler(ByVal sendingProcess As Object, ByVal outLine As DataReceivedEventArgs)
        If Not String.IsNullOrEmpty(outLine.Data) Then
            Dim row As String = outLine.Data.ToString.Trim
            SyncLock jsonOutputLock
                ' A new JSON line always wins. A non-JSON line is kept only while nothing, or only
                ' another non-JSON line, is stored, so the last message survives when no JSON is
                ' printed.
                If row.StartsWith("{") OrElse jsonOutput Is Nothing OrElse Not jsonOutput.StartsWith("{") Then
                    jsonOutput = row
                    ' The tool's own name and its bug-report text are rewritten in the kept line,
                    ' so errInfo shows the product's wording.
                    jsonOutput = jsonOutput.Replace("youtube_dl", "ZenvitorDownloder")
                    jsonOutput = jsonOutput.Replace("please report this issue on https://yt-dl.org/bug . Make sure you are using the latest version; type  youtube-dl -U  to update. Be sure to call youtube-dl with the --verbose flag and include its complete output.", "")
                    jsonOutput = jsonOutput.Replace("https://yt-dl.org/bug", "http://www.vendor.example/support")
                End If
            End SyncLock

        End If

    End Sub

    ''' <summary>
    ''' Sorts itag-to-URL entries into the named quality slots of a VideoInfo.YouTube, fills the
    ''' separate video and audio slots from fallback chains, and sets urlVideo if it is still empty.
    ''' </summary>
    Private Shared Sub formatVideoUrl(video_hashTable As Hashtable, ByRef vi As VideoInfo)
        Try
            Dim ytb As New VideoInfo.YouTube
            Dim itagValue As String
            Dim itagKey As Integer
            ' Hashtable order is not defined, so each slot assignment must give the same result
            ' whatever the order of entries.
            For Each de As DictionaryEntry In video_hashTable
                Try
                    itagValue = de.Value
                    ' A key that is not a number throws here, before the URL is added to itags;
                    ' the entry is logged and skipped while the others continue.
                    itagKey = Integer.Parse(de.Key)
                    With ytb
                        ytb.itags.Add(itagValue)
                        Select Case itagKey
                            Case 38
                                .itag38_HD_3072p = itagValue
                            Case 37
                                .itag37_HD_1080P = itagValue
                            Case 22
                                .itag22_HD_720P = itagValue
                            Case 18
                                .itag18_MP4 = itagValue
                            Case 46
                                .itag46_WEBM_1080P = itagValue
                            Case 45
                                .itag45_WEBM_720P = itagValue
                            Case 44
                                .itag44_WEBM_480P = itagValue
                            Case 43
                                .itag43_WEBM_360p = itagValue
                            Case 35
                                .itag35_FLV_480P = itagValue
                            Case 34
                                .itag34_FLV_360P = itagValue
                            Case 6
                                .itag6_FLV_270P = itagValue
                            Case 5
                                .itag5_FLV_240P = itagValue
                            Case 36
                                .itag36_3GP_240P = itagValue
                            Case 17
                                .itag17_3GP_144P = itagValue

                            Case 85
                                .itag85_3D_1080P = itagValue
                            Case 84
                                .itag84_3D_720P = itagValue
                            Case 83
                                .itag83_3D_480P = itagValue
                            Case 82
                                .itag82_3D_360P = itagValue
                            Case 102
                                ' Itags 100 to 102 only fill an empty slot, while 82 to 84 always
                                ' overwrite it, so 82 to 84 win whenever both are present, in any
                                ' order.
                                If .itag84_3D_720P = "" Then
                                    .itag84_3D_720P = itagValue
                                End If
                            Case 101
                                If .itag83_3D_480P = "" Then
                                    .itag83_3D_480P = itagValue
                                End If
                            Case 100
                                If .itag82_3D_360P = "" Then
                                    .itag82_3D_360P = itagValue
                                End If
                        End Select
                    End With
                Catch ex As Exception
                    ' Per-entry errors are only logged, so one bad entry does not stop the others.
                    vi.addLogs(ex.ToString)
                End Try
            Next
            With ytb
                'VD A/V
                .dash_HD_3072P = getValueFromHashtable(video_hashTable, "138")
                ' Each slot gets the first present itag in its chain; getValueFromHashtable
                ' returns "" for a missing one, which lets the next fallback run.
                .dash_HD_1080P = getValueFromHashtable(video_hashTable, "137")
                .dash_HD_720P = getValueFromHashtable(video_hashTable, "136")
                .dash_MP4 = getValueFromHashtable(video_hashTable, "135")
                If .dash_MP4 = "" Then
                    .dash_MP4 = getValueFromHashtable(video_hashTable, "135")
                End If
                If .dash_MP4 = "" Then
                    .dash_MP4 = getValueFromHashtable(video_hashTable, "134")
                End If
                If .dash_MP4 = "" Then
                    .dash_MP4 = getValueFromHashtable(video_hashTable, "133")
                End If
                If .dash_MP4 = "" Then
                    .dash_MP4 = getValueFromHashtable(video_hashTable, "160")
                End If

                'VD Audio
                .dash_MP4_Audio = getValueFromHashtable(video_hashTable, "141")
                ' Audio fallback runs 141, then 140, then 139; if none is present the slot stays
                ' "".
                If .dash_MP4_Audio = "" Then
                    .dash_MP4_Audio = getValueFromHashtable(video_hashTable, "140")
                End If
                If .dash_MP4_Audio = "" Then
                    .dash_MP4_Audio = getValueFromHashtable(video_hashTable, "139")
                End If

                'VD A/V
                .dash_WEBM_1080P = getValueFromHashtable(video_hashTable, "248")
                .dash_WEBM_720P = getValueFromHashtable(video_hashTable, "247")
                .dash_WEBM_480P = getValueFromHashtable(video_hashTable, "246")
                If .dash_WEBM_480P = "" Then
                    .dash_WEBM_480P = getValueFromHashtable(video_hashTable, "245")
                End If

                If .dash_WEBM_480P = "" Then
                    .dash_WEBM_480P = getValueFromHashtable(video_hashTable, "244")
                End If

                .dash_WEBM_360p = getValueFromHashtable(video_hashTable, "243")
                .dash_WEBM_240p = getValueFromHashtable(video_hashTable, "242")


                'VD Audio
                .dash_WEBM_Audio = getValueFromHashtable(video_hashTable, "172")
                If .dash_WEBM_Audio = "" Then
                    .dash_WEBM_Audio = getValueFromHashtable(video_hashTable, "171")
                End If

            End With
            ' The slots are stored on the result before the fallback choice below, which only
            ' reads them.
            vi.YouTubeVideoUrls = ytb
            With ytb
                ' The chain runs only if the JSON gave no url; VB's = "" is also true for Nothing.
                ' Order: 22, 37, 18, 38, 35, 34, 45, 44, 43, 46, 6, 5, 36, 17.
                If vi.urlVideo = "" Then
                    vi.urlVideo = .itag22_HD_720P
                End If
                If vi.urlVideo = "" Then
                    vi.urlVideo = .itag37_HD_1080P
                End If
                If vi.urlVideo = "" Then
                    vi.urlVideo = .itag18_MP4
                End If
                If vi.urlVideo = "" Then
                    vi.urlVideo = .itag38_HD_3072p
                End If
                If vi.urlVideo = "" Then
                    vi.urlVideo = .itag35_FLV_480P
                End If
                If vi.urlVideo = "" Then
                    vi.urlVideo = .itag34_FLV_360P
                End If
                If vi.urlVideo = "" Then
                    vi.urlVideo = .itag45_WEBM_720P
                End If
                If vi.urlVideo = "" Then
                    vi.urlVideo = .itag44_WEBM_480P
                End If
                If vi.urlVideo = "" Then
                    vi.urlVideo = .itag43_WEBM_360p
                End If
                If vi.urlVideo = "" Then
                    vi.urlVideo = .itag46_WEBM_1080P
                End If
                If vi.urlVideo = "" Then
                    vi.urlVideo = .itag6_FLV_270P
                End If
                If vi.urlVideo = "" Then
                    vi.urlVideo = .itag5_FLV_240P
                End If
                If vi.urlVideo = "" Then
                    vi.urlVideo = .itag36_3GP_240P
                End If
                If vi.urlVideo = "" Then
                    vi.urlVideo = .itag17_3GP_144P
                End If
            End With
        Catch ex As Exception
            vi.addLogs(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Returns "" for a missing table or key, never Nothing, so the callers' = "" fallback checks
    ''' work. Keys must be strings, for example "138", to match the itags that GetInfo stores.
    ''' </summary>
    Private Shared Function getValueFromHashtable(ByVal ht As Hashtable, ByVal key As String) As String
        If ht IsNot Nothing Then
            If ht.ContainsKey(key) Then
                Return ht.Item(key)
            End If
        End If
        Return ""
    End Function
End Class
