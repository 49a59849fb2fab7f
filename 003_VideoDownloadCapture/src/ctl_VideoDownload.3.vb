Imports System.IO
Imports System.Text

Partial Public Class ctl_VideoDownload
    Inherits System.Windows.Forms.UserControl

    Public Property isCapturing As Boolean

    ''' <summary>
    ''' Builds the task list as XML by hand and writes it to the cache file. Any error is swallowed,
    ''' so the caller gets no sign that the save failed.
    ''' </summary>
    Public Sub SaveDownloadTask(ByVal isAutoSave As Boolean)
        Try
            Dim sb As StringBuilder = New StringBuilder
            sb.Append("<?xml version=""1.0"" encoding=""utf-8"" standalone=""yes"" ?>" & vbCrLf)
            sb.Append("<Zenvitor>" & vbCrLf)
            With Me.lvDownload
                If .Items.Count > 0 Then
                    For Each ctl_dl_item As ctl_download_item In .Items
                        With ctl_dl_item
                            'save before download, stop the item.
                            If Not isAutoSave Then
                                If ctl_dl_item.Status = DownloadStatus.Downloading Or ctl_dl_item.Status = DownloadStatus.Requesting Then
                                    ctl_dl_item.StopDownload(True)
                                End If
                                ctl_dl_item.ChangeFileName()
                            End If
                            ' The status written here is 2 for a complete item and 3 for anything
                            ' else, so on reload every unfinished item is treated the same
                            ' whatever state it was in.
                            Dim status As Integer = 3
                            If ctl_dl_item.Status = DownloadStatus.Complete Then status = 2
                            ' Only HTTP items and completed items are saved; unfinished items from
                            ' other sources are dropped from the task file.
                            If ctl_dl_item.DownloadFromType = DownloadType.HTTP OrElse ctl_dl_item.Status = DownloadStatus.Complete Then
                                ' The format enums are written as their integer values, so
                                ' reordering an enum would change how saved tasks load.
                                sb.Append(String.Format("<item status=""{0}"" size=""{1}"" renamed=""{2}"" left_time=""{3}"" elapsed_time=""{4}"" recorded=""{5}"" ytFormat=""{6}"" ytResolution=""{7}"" dyFormat=""{8}"" vmFormat=""{9}"" ykFormat=""{10}"" vevoFormat=""{11}"">", _
                                                        status, .TotalBytes, .Renamed, .LeftTime, .ElapsedTime, .isRecordedVideo, CType(.YouTubeVideoFormat, Int32).ToString, .YouTubeVideoResolution, _
                                                        CType(.DailymotionVideoFormat, Int32), CType(.VimeoVideoFormat, Int32), CType(.YoukuVideoFormat, Int32), CType(.VevoVideoFormat, Int32)))
                                sb.Append(String.Format("<file><![CDATA[{0}]]></file>", .FullName))
                                sb.Append(String.Format("<url><![CDATA[{0}]]></url>", .URL))
                                sb.Append(String.Format("<title><![CDATA[{0}]]></title>", .Title))


                                ' Segment and DASH data are kept only for unfinished items,
                                ' because completed ones need no resume state.
                                If ctl_dl_item.Status <> DownloadStatus.Complete Then
                                    If ctl_dl_item.SegmentVideoUrl IsNot Nothing OrElse ctl_dl_item.SegmentDownloadedCompletedSegs IsNot Nothing OrElse ctl_dl_item.SegmentDownloadedUnCompletedSegs IsNot Nothing Then
                                        sb.Append(String.Format("<videoSeg size=""{0}"">", .SegmentVideoSize))

                                        ' Add segments into the file
                                        Try
                                            If .SegmentDownloadedCompletedSegs IsNot Nothing Then
                                                With .SegmentDownloadedCompletedSegs
                                                    Dim IDEm2 As IDictionaryEnumerator = .GetEnumerator
                                                    Do While IDEm2.MoveNext
                                                        Dim de As DictionaryEntry = CType(IDEm2.Current, DictionaryEntry)
                                                        ' Segment file names go into attributes rather than
                                                        ' CDATA, so they are XML-encoded.
                                                        sb.Append(String.Format("<segCompleted id=""{0}"" file=""{1}""/>", de.Key, Tools.XMLEncode(CType(de.Value, String))))
                                                    Loop
                                                End With
                                            End If
                                            If .SegmentDownloadedUnCompletedSegs IsNot Nothing Then
                                                With .SegmentDownloadedUnCompletedSegs
                                                    Dim IDEm As IDictionaryEnumerator = .GetEnumerator
                                                    Do While IDEm.MoveNext
                                                        Dim de As DictionaryEntry = CType(IDEm.Current, DictionaryEntry)
                                                        sb.Append(String.Format("<segUnCompleted id=""{0}"" file=""{1}""/>", de.Key, Tools.XMLEncode(CType(de.Value, String))))
                                                    Loop
                                                End With
                                            End If
                                        Catch ex As Exception
                                        End Try

                                        sb.Append("</videoSeg>")
                                    End If

                                    ' save youtube dash info
                                    If .YouTubeIsDashFormat Then
                                        sb.Append("<youtube>")
                                        sb.Append(String.Format("<audio><![CDATA[{0}]]></audio>", .YouTubeDashAudioFile))
                                        sb.Append(String.Format("<video><![CDATA[{0}]]></video>", .YouTubeDashVideoFile))
                                        sb.Append("</youtube>")
                                    End If
                                End If
                                sb.Append("</item>")
                            End If
                        End With
                    Next
                End If
            End With
            sb.Append("</Zenvitor>" & vbCrLf)

            ' The whole file is rewritten on each save. An exception before this point leaves the
            ' previous file as it was.
            File.WriteAllText(Config.fileCacheDownload, sb.ToString, Encoding.UTF8)

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Each URL is queued separately as an online video with an empty file name.
    ''' </summary>
    Public Sub addBatchUrls()
        Try
            Dim foo As New frmAddBatchUrls
            If foo.ShowDialog() = DialogResult.OK Then
                Dim urls As String() = foo.Urls
                If urls IsNot Nothing AndAlso urls.Length > 0 Then
                    For Each url As String In urls
                        Add2Download(VideoDownloadCapture.GarvoVia.FromType.OnlineVideo, "", url, False)
                    Next
                End If
            End If
        Catch ex As Exception
            Tools.log(ex.ToString, True)
        End Try
    End Sub

    Private Sub Start_Rename()
        Try
            ' hitinfo is set only by a double-click, so the rename menu does nothing until a row
            ' has been double-clicked.
            If hitinfo IsNot Nothing Then
                With hitinfo.Item.SubItems(1)
                    ' The text before editing is kept in Tag.
                    .Tag = .Text
                    Dim rect As Rectangle = .Bounds
                    With editbox
                        .Bounds = rect
                        .Text = hitinfo.Item.SubItems(1).Text
                        .Show()
                        .Focus()
                    End With
                End With
            End If
        Catch ex As Exception
            Tools.log(ex.ToString, True)
        End Try
    End Sub

    Private Sub End_Rename()
        Try
            Me.toolTips.Hide(editbox)
            ' This relies on hitinfo from the last double-click; it is not refreshed when the edit
            ' ends.
            Dim ctl_DL_Item As ctl_download_item = CType(hitinfo.Item, ctl_download_item)
            With ctl_DL_Item.SubItems(1)
                If editbox.Text <> "" Then
                    If .Text <> editbox.Text Then
                        Dim newFileName As String = editbox.Text
                        ' The extension comes from the current file and the typed text is treated
                        ' as a bare name. For example, FullName "C:\v\a.mp4" with "b" typed gives
                        ' "C:\v\b.mp4".
                        Dim Extension As String = Path.GetExtension(ctl_DL_Item.FullName)
                        Dim toFile As String = IO.Directory.GetParent(ctl_DL_Item.FullName).ToString & "\" & newFileName & Extension
                        If IO.File.Exists(toFile) Then
                            Me.toolTips.Show(Lang.commSameNameError, editbox, 3000)
                            ' The edit box is left open on a name clash so the user can correct
                            ' the name; the hide and refocus below are skipped.
                            Exit Sub
                        Else
                            .Text = editbox.Text
                            ctl_DL_Item.ChangeFileName()
                        End If
                    End If
                End If
                ' Enter and LostFocus both lead here, so this can run twice. On the second pass
                ' the text is already unchanged and the rename is skipped.
                editbox.Hide()
                Me.lvDownload.Focus()
                hitinfo.Item.Selected = True
                hitinfo.Item.Focused = True
            End With
        Catch ex As Exception
            Tools.log(ex.ToString, True)
        End Try
    End Sub

    Private Sub editbox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        Try
            ' Only typed characters are checked. Control keys such as Backspace are not in the
            ' list and pass through.
            Dim invalidChars() As Char = New Char() {"\", "/", ":", "|", "*", "?", "<", ">", """"}
            For Each ic As Char In invalidChars
                If e.KeyChar = ic Then
                    Dim msg As String = Lang.commRenameError & vbCrLf & ("    \ / : * ? "" < > |")
                    Me.toolTips.Show(msg, editbox, 3000)
                    e.Handled = True
                    Exit Sub
                End If
            Next
        Catch ex As Exception
            Tools.log(ex.ToString, True)
        End Try
    End Sub

    Private Sub editbox_LostFocus(sender As Object, e As EventArgs)
        End_Rename()
    End Sub

    Private Sub editbox_KeyDown(sender As Object, e As KeyEventArgs)
        If e.KeyCode = Keys.Enter Then
            End_Rename()
        End If
    End Sub

    Private Sub listView_MouseDoubleClick(sender As Object, e As MouseEventArgs)
        hitinfo = lvDownload.HitTest(e.X, e.Y)
    End Sub

    Private Sub RenameToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles menuRename.Click
        Start_Rename()
    End Sub

    ''' <summary>
    ''' The action name picks the work and Args is cast to the type that action expects. An unknown
    ''' name does nothing.
    ''' </summary>
    Private Sub Do_Something(ByVal ActionType As String, ByVal Args As Object)
        Try
            Select Case ActionType
                Case "item_start_downloading"
                    Dim item As ctl_download_item = CType(Args, ctl_download_item)
                    item.StartDownload()
                Case "show_found_media_file_notice"
                    Try
                        ' A failure to show the notice is logged and does not stop other actions.
                        Dim foo As New frmFoundMedia(Args.ToString)
                        foo.Show()
                    Catch ex As Exception
                        Tools.log(ex.ToString, True)
                    End Try
                Case "add_record_item_into_lvDownload"
                    Try
                        ' The dictionary is expected to hold URL, isRecorded, FileName, keepTitle,
                        ' Referer, Cookie, UserAgent and Origin.
                        Dim dic As SortedList = CType(Args, SortedList)
                        With Me.lvDownload
                            Dim url As String = CType(dic.Item("URL"), String)
                            Dim isRecorded As Boolean = CType(dic.Item("isRecorded"), Boolean)
                            Dim filename As String = CType(dic.Item("FileName"), String)
                            Dim keepTitle As Boolean = CType(dic.Item("keepTitle"), Boolean)
                            Dim strHtml As String = ""

                            If isRecorded Then
                                Try
                                    Dim u As System.Uri = New System.Uri(url)
                                    Dim urlFileNameLeft As String = Tools.RemoveInvalidChars(Tools.UrlDecode(IO.Path.GetFileName(u.AbsolutePath)))
                                    ' A path ending in "videoplayback" gives no useful name, so
                                    ' the passed-in FileName is kept. Otherwise the name is the
                                    ' decoded last path segment plus a time stamp:
                                    ' ".../clip%20one.mp4" becomes "clip one-" followed by the
                                    ' time text.
                                    If urlFileNameLeft <> "videoplayback" Then
                                        Dim raw_FileName_without_extension As String = String.Format("{0}{1}", Tools.CheckFolderPath(Config.DownloadPath), urlFileNameLeft)
                                        Dim pureFileName As String = IO.Path.GetFileNameWithoutExtension(raw_FileName_without_extension)
                                        pureFileName += "-" & Tools.GetAutoNameFromTime(True)

                                        If pureFileName <> "" Then
                                            filename = pureFileName
                                        End If
                                    End If
                                Catch ex As Exception
                                End Try
                            End If
                            Dim ctl_dl_item As New ctl_download_item(url, filename, isRecorded)
                            ctl_dl_item.Tag = url
                            If Not isRecorded Then
                                Try
                                    ' RTMP links and schemes other than http and https get no
                                    ' per-site format.
                                    If Not url.StartsWith("rtmp") Then
                                        Dim u As Uri = New Uri(url)
                                        If (u.Scheme.ToLower = "http" Or u.Scheme.ToLower = "https") Then
                                            Dim videoPageServerType As String = Func.AV.AllSupportedWebsites.Item(Func.AV.CheckVideoType(url))
                                            If videoPageServerType = "youtube.com" Or videoPageServerType = "youtu.be" Then
                                                ' The item reads its format from Config after the
                                                ' dialog closes, so a choice made in the dialog
                                                ' reaches the item only through Config.
                                                If Config.VideoFormatConfirm Then
                                                    Dim format As New frmDownloadFormat(VideoFormatWebsites.YouTube)
                                                    format.Owner = frmMain
                                                    format.ShowDialog()
                                                    frmMain.ActiveMe()

                                                    ShowHowToEnableTips()
                                                End If
                                                ctl_dl_item.YouTubeVideoFormat = Config.YouTubeVideoFormat
                                                Select Case ctl_dl_item.YouTubeVideoFormat
                                                    Case YouTubeVideoFormat.MP4HD
                                                        ctl_dl_item.YouTubeVideoResolution = Config.YouTubeHDResolution
                                                    ' MP3 carries no resolution, so the item keeps its
                                                    ' default one.
                                                    Case YouTubeVideoFormat.MP3
                                                    Case YouTubeVideoFormat.WEBM
                                                        ctl_dl_item.YouTubeVideoResolution = Config.YouTubeWEBMResolution
                                                    Case YouTubeVideoFormat.FLV
                                                        ctl_dl_item.YouTubeVideoResolution = Config.YouTubeFLVResolution
                                                    Case YouTubeVideoFormat._3GP
                                                        ctl_dl_item.YouTubeVideoResolution = Config.YouTube3GPResolution
                                                    Case YouTubeVideoFormat._3D
                                                        ctl_dl_item.YouTubeVideoResolution = Config.YouTube3DResolution
                                                End Select
                                            End If
                                            If videoPageServerType = "dailymotion.com" Or videoPageServerType = "dai.ly" Then
                                                If Config.VideoFormatConfirm Then
                                                    Dim format As New frmDownloadFormat(VideoFormatWebsites.Dailymotion)
                                                    format.ShowDialog()

                                                    ShowHowToEnableTips()
                                                End If
                                                ctl_dl_item.DailymotionVideoFormat = Config.DailymotionVideoFormat
                                            End If

                                            If videoPageServerType = "vimeo.com" Then
                                                If Config.VideoFormatConfirm Then
                                                    Dim format As New frmDownloadFormat(VideoFormatWebsites.Vimeo)
                                                    format.ShowDialog()

                                                    ShowHowToEnableTips()
                                                End If
                                                ctl_dl_item.VimeoVideoFormat = Config.VimeoVideoFormat
                                            End If

                                            If videoPageServerType = "youku.com" Then
                                                If Config.VideoFormatConfirm Then
                                                    Dim format As New frmDownloadFormat(VideoFormatWebsites.Youku)
                                                    format.ShowDialog()
                                                    ShowHowToEnableTips()
                                                End If
                                                ctl_dl_item.YoukuVideoFormat = Config.YoukuVideoFormat
                                                ' The chosen Youku quality travels in the URL as
                                                ' "{url}?yk_quality={format name}".
                                                ctl_dl_item.URL = String.Format("{0}?yk_quality={1}", url, ctl_dl_item.YoukuVideoFormat.ToString)
                                            End If

                                            If videoPageServerType = "vevo.com" Then
                                                If Config.VideoFormatConfirm Then
                                                    Dim format As New frmDownloadFormat(VideoFormatWebsites.Vevo)
                                                    format.ShowDialog()
                                                    ShowHowToEnableTips()
                                                End If
                                                ctl_dl_item.VevoVideoFormat = Config.VevoVideoFormat
                                            End If
                                        End If
                                    End If

                                Catch ex As Exception
                                End Try
                            End If
                            AddHandler ctl_dl_item.RTMPStartDownload, AddressOf Me.RTMPStartDownload
                            ctl_dl_item.Referer = CType(dic.Item("Referer"), String)
                            ctl_dl_item.Cookie = CType(dic.Item("Cookie"), String)
                            ctl_dl_item.UserAgent = CType(dic.Item("UserAgent"), String)
                            ctl_dl_item.Origin = CType(dic.Item("Origin"), String)
                            ctl_dl_item.Html = strHtml
                            ctl_dl_item.keepTitle = keepTitle
                            .BeginUpdate()
                            ' The progress bar must be embedded after AddRange, because
                            ' Items.Count - 1 has to point at this new row. It goes into column 3.
                            .Items.AddRange(New ListViewItem() {ctl_dl_item})
                            Dim smartProgressBar As New ZenvitorProgressBar.SmartProgressBar
                            With smartProgressBar

                                .ProgressBarBoderStyle = ZenvitorProgressBar.TProgressBarBorderStyle.basNothing
                                .ProgressBarBlockSpace = 0
                                .ProgressBarFillColor = Color.SandyBrown
                                .Font = New Font(Me.Font.FontFamily, 7)
                                .Value = 0
                                .Height = 12
                            End With
                            .AddEmbeddedControl(smartProgressBar, 3, .Items.Count - 1, DockStyle.Top)
                            .EndUpdate()
                            ' The status handler is attached after the item is in the list, so its
                            ' status events can find the row.
                            AddHandler ctl_dl_item.onStatusChanged, AddressOf Me.onItemDownloadStatusChanged
                            ctl_dl_item.ProgressBar = smartProgressBar
                            ' Items over the concurrent limit wait with status Waitting instead of
                            ' starting.
                            If canStartDownloading() Then
                                ctl_dl_item.StartDownload()
                            Else
                                ctl_dl_item.Status = DownloadStatus.Waitting
                            End If
                        End With
                    Catch ex As Exception
                        Tools.log(ex.ToString, True)
                    End Try
                Case "show_error_message"
                    Tools.MsgBox.Show(Args.ToString, MsgboxType.Critical, False)
                Case "add_search_videos_into_panel"
                    Try
                        Dim d As GarvoVia.SearchInfo = CType(Args, VideoDownloadCapture.GarvoVia.SearchInfo)
                        If d Is Nothing Then Exit Select
                        With Me.Panel_ShowSearchResult
                            .SuspendLayout()
                            ' Earlier results are cleared before the new ones are shown.
                            .Controls.Clear()
                            Dim items() As SearchItem = Nothing
                            Dim i As Integer = 0
                            For Each entry As VideoDownloadCapture.GarvoVia.SearchInfo.VideoEntry In d.Entrys
                                ' Empty entries are skipped without using an index, so items stays
                                ' dense with no gaps for AddRange.
                                If entry IsNot Nothing Then
                                    With entry
                                        ReDim Preserve items(0 To i)
                                        If .Image IsNot Nothing Then
                                            items(i) = New SearchItem(entry, .Image)
                                        Else
                                            items(i) = New SearchItem(entry, Nothing)
                                        End If
                                        AddHandler items(i).AddToDownload, AddressOf Me.AddSearchToDownload
                                    End With
                                    i += 1
                                End If
                            Next
                            ' items stays Nothing when there are no usable entries, and AddRange
                            ' is then skipped.
                            If items IsNot Nothing Then
                                .Controls.AddRange(items)
                            End If
                            .ResumeLayout()
                        End With
                    Catch ex As Exception
                        Tools.log(ex.ToString, True)
                    End Try
            End Select
        Catch ex As Exception
            Tools.log(ex.ToString, True)
        End Try
    End Sub

    Private Sub RTMPStartDownload(ByVal sender As ctl_download_item)
        Try
            'Remove duplicate item.
            With lvDownload
                For Each item As ctl_download_item In .Items
                    If item Is sender Then Continue For
                    If item.DownloadFromType = DownloadType.RTMP Then
                        If sender.URL = item.URL Then
                            Tools.log("Remove duplicate rtmp stream", True)
                            sender.StopDownload(True)
                            ' The item is removed and enumeration stops at once through Exit Sub,
                            ' so the loop never continues over a list that was changed during For
                            ' Each. The item already in the list is kept and the new sender is
                            ' dropped.
                            .Items.Remove(sender)
                            If IO.File.Exists(sender.FullName) Then
                                Try
                                    Tools.log("Delete duplicate rtmp file '" & sender.FullName & "'", True)
                                    IO.File.Delete(sender.FullName)
                                Catch ex As Exception
                                    Tools.log(ex.ToString, True)
                                End Try
                            End If
                            Exit Sub
                        End If
                    End If
                Next
            End With

            'Remove the rtmp stream if shorter than the configured duration.
            If sender.DownloadFromType = DownloadType.RTMP Then
                ' A duration of 0 or less means it is unknown, and the stream is kept. This check
                ' is skipped when the sender was already removed as a duplicate.
                If sender.RTMPDuration > 0 Then
                    If sender.RTMPDuration < Config.RecordRTMPDuration Then
                        Tools.log("Remove invalid rtmp stream, duration less than " & Config.RecordRTMPDuration & " seconds", True)
                        sender.StopDownload(True)
                        lvDownload.Items.Remove(sender)
                        If IO.File.Exists(sender.FullName) Then
                            Try
                                IO.File.Delete(sender.FullName)
                            Catch ex As Exception
                                Tools.log(ex.ToString, True)
                            End Try
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            Tools.log(ex.ToString, True)
        End Try
    End Sub

    Public Sub restartRecorder()
        Try
            ' This does nothing when the proxy is not running, so it never turns the recorder on
            ' by itself.
            If Fiddler.FiddlerApplication.IsStarted Then
                StopRecord()
                StartRecord()
            End If
        Catch ex As Exception

        End Try
    End Sub

    Public Property isFiddlerMonitorHTTPS As Boolean

    Public Function StartRecord() As Boolean
        Try
            ' Handlers are attached only while the proxy is stopped, so calling this again while
            ' running does not attach them twice. It only refreshes the recorder label and icon.
            If Not Fiddler.FiddlerApplication.IsStarted Then
                AddHandler Fiddler.FiddlerApplication.ResponseHeadersAvailable, AddressOf Me.FiddlerApplication_ResponseHeadersAvailable
                AddHandler Fiddler.FiddlerApplication.BeforeReturningError, AddressOf Me.FiddlerApplication_BeforeReturningError
                AddHandler Fiddler.FiddlerApplication.AfterSessionComplete, AddressOf Me.FiddlerApplication_AfterSessionComplete

                ' This is a snapshot of the setting taken at start time; changing Config later has
                ' no effect until the recorder is restarted.
                isFiddlerMonitorHTTPS = Config.RecordDecryptHTTPS

                ' With decryption on, a root certificate is created and TrustCert.exe runs with
                ' its subject only when the root is not yet trusted. With it off, TrustCert.exe
                ' runs with "-u" and the generated certificates are removed. Errors in either
                ' branch are ignored so the proxy still starts.
                If isFiddlerMonitorHTTPS Then
                    Fiddler.CertMaker.EnsureReady()
                    If Not Fiddler.CertMaker.rootCertIsTrusted Then
                        Fiddler.CertMaker.createRootCert()
                        Dim issr As Boolean = Fiddler.CertMaker.trustRootCert
                        Try
                            If issr Then
                                Dim rootCertName As String = Fiddler.CertMaker.GetRootCertificate().Subject
                                Dim p As New Process
                                p.StartInfo.FileName = "TrustCert.exe"
                                p.StartInfo.Arguments = String.Format("""{0}""", rootCertName)
                                p.Start()
                            End If
                        Catch ex As Exception
                        End Try
                    End If
                Else
                    Try
                        Dim certificate As Security.Cryptography.X509Certificates.X509Certificate2 = Fiddler.CertMaker.GetRootCertificate
                        If certificate IsNot Nothing Then
                            Dim rootCertName As String = Fiddler.CertMaker.GetRootCertificate().Subject
                            Dim p As New Process
                            p.StartInfo.FileName = "TrustCert.exe"
                            p.StartInfo.Arguments = String.Format("-u ""{0}""", rootCertName)
                            p.Start()
                        End If
                        Fiddler.CertMaker.removeFiddlerGeneratedCerts()
                    Catch ex As Exception
                    End Try
                End If
                Dim Port As Integer = 8888
                For i As Integer = 0 To 10
                    Dim NowPort As Object = Port + i
                    Dim TcpIP As Net.IPAddress = Net.IPAddress.Loopback
                    Try
                        Dim oListener As New System.Net.Sockets.TcpListener(TcpIP, CType(NowPort, Int32))
                        oListener.Start()
                        oListener.Stop()
                        ' Each candidate port is first bound and released on loopback, so a busy
                        ' port throws SocketException and the loop moves on instead of FiddlerCore
                        ' failing. Eleven ports are tried, 8888 to 8898. The second argument
                        ' registers the proxy as the system proxy, and the third turns HTTPS
                        ' decryption on or off.
                        Fiddler.FiddlerApplication.Startup(CType(NowPort, Int32), True, Config.RecordDecryptHTTPS)
                        If Fiddler.FiddlerApplication.IsStarted Then
                            Tools.log("Proxy listend on port " & NowPort, True)
                            Exit For
                        End If
                    Catch ex As Net.Sockets.SocketException
                        Tools.log("The port is open:  " & NowPort, True)
                    End Try
                Next i
                Fiddler.FiddlerApplication.SetAppDisplayName(App.Name)
                Tools.Proxy.CheckProxySetting()
            End If

            Me.llRecordOnOff.Text = Lang.downloadDisableRecorder
            Lang.Layout(Me.llRecordOnOff, Me.llAdvancedRecorder, Nothing, Nothing, Nothing, Nothing)
            Me.llRecordOnOff.LinkColor = Color.FromArgb(0, 192, 0)
            Me.picRecordingStatus.Image = My.Resources.scaning_start
            Me.isCapturing = True

            ' An exception skips this line, so the function returns the default False.
            Return True
        Catch ex As Exception
            Tools.log(ex.ToString, True)
        End Try
    End Function

End Class
