Imports GarvoVia
Imports System.IO
Imports System.Xml

Partial Public Class ctl_VideoDownload
    Inherits System.Windows.Forms.UserControl

#Region "Properities"

    ''' <summary>
    ''' This matches the button's screen position only while the button's parent is this control,
    ''' because Location is relative to the parent.
    ''' </summary>
    Public ReadOnly Property buttonSelectDownloadVideoFormatPoint() As Point
        Get
            Return Me.PointToScreen(Me.btnDownloadFormartSelect.Location)
        End Get
    End Property

    ''' <summary>
    ''' 是否正在下载
    ''' </summary>
    Public Property isDownloading() As Boolean
        Get
            Return _isDownloading
        End Get
        Set(ByVal value As Boolean)
            _isDownloading = value
        End Set
    End Property

    Public Property isCapturing() As Boolean
        Get
            Return _isCapturing
        End Get
        Set(ByVal value As Boolean)
            _isCapturing = value
        End Set
    End Property

#End Region

    Public Sub ChangeLanguageText()
        SuspendLayout()
        btnAddToDownload.Title = Lang.btnAddToDownload
        btnAddBatchURLs.Title = Lang.menuAddBatchUrls
        btnPlay.Title = Lang.btnPlay
        btnOpenFolder.Title = Lang.btnOpenFolder
        ' The link offers the opposite of the current recording state.
        If isCapturing Then
            llRecordOnOff.Text = Lang.downloadDisableRecorder
        Else
            llRecordOnOff.Text = Lang.downloadEnableRecorder
        End If
        llAdvancedRecorder.Text = Lang.downloadAdvancedRecorder

        menuStart.Text = Lang.btnStart
        menuPause.Text = Lang.btnPause

        menuRemove.Text = Lang.btnRemove
        menuPlay.Text = Lang.btnPlay
        menuConvert.Text = Lang.btnAddToConvert
        menuITunes.Text = Lang.btnAddToiTunes & "..."
        menuAddToMobile.Text = Lang.btnAddToMobile & "..."
        menuShowlog.Text = Lang.downloadLog & "..."
        menuOpenFolder.Text = Lang.btnOpenFolder
        menuFileInformation.Text = Lang.menuFileInformation & "..."
        menuRename.Text = Lang.commRename
        menuClear.Text = Lang.commClearComplete
        menuDelete.Text = Lang.commDeleteFromDisk


        txtKeywords.Text = Lang.downloadEnterKeywords
        Lang.Layout(llRecordOnOff, llAdvancedRecorder, Nothing, Nothing, Nothing, Nothing)
        Lang.Align2Right(Me.lvDownload, btnDownloadFormartSelect, btnAddToDownload, btnPasteUrl, Nothing, Nothing)
        Lang.Align2Right(Me.lvDownload, btnOpenFolder, btnAddBatchURLs, btnPlay, Nothing, Nothing)
        ' This has to run after Align2Right has placed btnPasteUrl, so the URL panel ends one
        ' pixel before the button.
        PanelURL.Width = btnPasteUrl.Left - PanelURL.Left - 1
        Me.websiteSource.ChangeLanguageText()
        ' The indexes assume the eight columns added by Init_Download.
        With lvDownload
            .Columns(0).Text = Lang.commStatus
            .Columns(1).Text = Lang.commFileName
            .Columns(2).Text = Lang.commSize
            .Columns(3).Text = Lang.commProgress
            .Columns(4).Text = Lang.commSpeed
            .Columns(5).Text = Lang.commFrom
            .Columns(6).Text = Lang.commLeftTime
            .Columns(7).Text = Lang.commElapsedTime
        End With
        ctlSearchDuration.ChangeLanguageText()

        toolTips.SetToolTip(Me.llAdvancedRecorder, Lang.RTMPDesc)
        toolTips.SetToolTip(Me.btnPasteUrl, Lang.commPasteURL)
        ResumeLayout()
    End Sub

    Public Sub InitRecommendVideoChannelComboBox()
        Try
            isInit = True
            VideoChannels.initChannels()
            Dim cmb As ComboBox = Me.cmbRecommendVideoChannel

            cmb.Items.Clear()
            For Each c As VideoChannels.clsChannels In VideoChannels.Channels
                If Config.DownloadDisableAdultWebsites Then
                    ' While adult sites are disabled, channel titles containing "*" are left out.
                    If Not c.title.Contains("*") Then
                        cmb.Items.Add(c.title)
                    End If
                Else
                    cmb.Items.Add(c.title)
                End If

            Next
            ' An empty channel list makes this throw. The exception is caught and logged.
            cmb.SelectedIndex = 0
            cmb = Nothing
            isInit = False
        Catch ex As Exception
            Tools.log(ex.ToString, True)
        End Try
    End Sub

    Public Sub Init()
        Try
            isInit = True
            SetStyle(ControlStyles.OptimizedDoubleBuffer, True)
            SetStyle(ControlStyles.AllPaintingInWmPaint, True)
            Tools.log("Init fix font", True)
            FormFontFixer.Fix(Me)
            ' This is a shared setting and affects every control in the application, not only this
            ' one.
            Control.CheckForIllegalCrossThreadCalls = False

            Tools.Cache.PanelSearchResult = Me.Panel_ShowSearchResult
            Tools.log("Init load search videos into panel", True)

            Dim videos As GarvoVia.SearchInfo.VideoEntry() = Tools.Cache.LoadCacheSearch()
            If Not (videos Is Nothing) Then
                Dim si = New SearchInfo
                si.Entrys = videos
                Me.Invoke(DoSomething, "add_search_videos_into_panel", si)
            End If
            Tools.log("Init download list", True)
            ' The columns must exist before LoadDownloadTask embeds progress bars in column 3.
            Init_Download()
            Tools.log("Init supported video sites", True)
            Init_SupportedVideoWeb()
            Tools.log("Init recommended video channel", True)
            InitRecommendVideoChannelComboBox()
            ctlSearchDuration.VideoDuration = Config.SearchDuration
            If Config.RecordAutoStart Then
                StartRecord()
            End If
            ctlLatestNews.Init()

            Tools.log("Init saved download list", True)
            LoadDownloadTask()

            Me.txtUrl.Text = App.WebExample
            ChangeToExitSearchStatus()
            With editbox
                .MaxLength = 100
                .Parent = lvDownload
                .Hide()
                AddHandler .LostFocus, AddressOf editbox_LostFocus
                AddHandler .KeyDown, AddressOf editbox_KeyDown
                AddHandler .KeyPress, AddressOf editbox_KeyPress
            End With

            AddHandler lvDownload.MouseClick, New MouseEventHandler(AddressOf listView_MouseDoubleClick)

            ' The minimum sizes are set before the splitter check below, which reads
            ' Panel1MinSize.
            sc.Panel1MinSize = 200
            sc.Panel2MinSize = 150

            If Config.SearchShowPanel Then
                sc.Panel2Collapsed = False
                Me.btnCollapseExpandSearch.Image = My.Resources.expand
            Else
                sc.Panel2Collapsed = True
                Me.btnCollapseExpandSearch.Image = My.Resources.collapse
            End If

            ' A saved search panel height is restored only if it leaves at least Panel1MinSize for
            ' the list. With sc.Height 600, a saved 300 gives SplitterDistance 300, while a saved
            ' 450 is ignored.
            If Config.SearchPaenlHeight > 0 Then
                If Config.SearchPaenlHeight < sc.Height - sc.Panel1MinSize Then
                    sc.SplitterDistance = sc.Height - Config.SearchPaenlHeight
                End If
            End If
            Tools.log("Init completed", True)
            isInit = False
        Catch ex As Exception
            Tools.log(ex.ToString, True)
        End Try
    End Sub

    Public Sub Init_Download()
        Try
            Dim columns As ListView.ColumnHeaderCollection
            columns = Me.lvDownload.Columns
            ' The order fixes indexes 0 to 7, which ChangeLanguageText, the width split and the
            ' embedded progress bars in column 3 all rely on. Calling this twice would append a
            ' second set.
            columns.Add(Lang.commStatus, 45)
            columns.Add(Lang.commFileName, 180)
            columns.Add(Lang.commSize, 85)
            columns.Add(Lang.commProgress, 160)
            columns.Add(Lang.commSpeed, 85)
            columns.Add(Lang.commFrom, 90)
            columns.Add(Lang.commLeftTime, 80)
            columns.Add(Lang.commElapsedTime, 80)
            AutoAjustListviewColumeWidth()
            columns = Nothing
        Catch ex As Exception
            Tools.log(ex.ToString, True)
        End Try
    End Sub

    ''' <summary>
    ''' Splits the width left over by the six fixed columns between file name (2/3) and progress
    ''' (1/3), keeping 20 pixels in reserve. At width 800: 800 - 465 - 20 = 315, so the columns are
    ''' 210 and 105. The eight columns must already exist.
    ''' </summary>
    Private Sub AutoAjustListviewColumeWidth()
        Try
            With lvDownload
                Dim w As Integer = .Width - .Columns(0).Width _
                - .Columns(2).Width - .Columns(4).Width _
                - .Columns(5).Width - .Columns(6).Width _
                - .Columns(7).Width - 20
                .Columns(1).Width = CInt(w * 2 / 3)
                .Columns(3).Width = CInt(w * 1 / 3)
            End With
        Catch ex As Exception
            Tools.log(ex.ToString, True)
        End Try
    End Sub

    Public Sub Init_SupportedVideoWeb()
        Me.websiteSource.Init()
        Me.websiteSource.CheckVideoType(Me.txtUrl.Text.Trim)
    End Sub

    ''' <summary>
    ''' Rebuilds the download list from the cache file. Each restored item gets its progress from
    ''' the bytes actually on disk, not from a stored count.
    ''' </summary>
    Private Sub LoadDownloadTask()
        Dim url As String
        ' The url map is rebuilt on every load, so it holds only the urls restored here.
        urlsMap = New Hashtable

        Try
            If File.Exists(Config.fileCacheDownload) Then
                Dim xmlDoc = New Xml.XmlDocument
                xmlDoc.Load(Config.fileCacheDownload)
                Dim nodes = xmlDoc.SelectNodes("/Apowersoft/item")
                For Each node As XmlNode In nodes
                    Dim filetile = ""
                    Dim filename = node("file").InnerText.Trim
                    url = node("url").InnerText.Trim
                    ' The size, status, renamed, left_time, elapsed_time and recorded attributes
                    ' and the file and url elements are required. If one is missing, the resulting
                    ' exception ends the whole load. Items already added stay in the list.
                    Dim size = node.Attributes("size").Value.Trim
                    ' Status is stored as the integer value of DownloadStatus.
                    Dim status = CType(CInt(node.Attributes("status").Value.Trim), DownloadStatus)
                    Dim renamed = CType(node.Attributes("renamed").Value.Trim, Boolean)
                    Dim left_time = node.Attributes("left_time").Value.Trim
                    Dim elapsed_time = node.Attributes("elapsed_time").Value.Trim
                    Dim recorded = CType(node.Attributes("recorded").Value.Trim, Boolean)
                    Dim rangeSupported = False

                    If Not node.Attributes("range") Is Nothing Then
                        rangeSupported = CType(node.Attributes("range").Value, Boolean)
                    End If

                    ' These defaults apply when the matching attribute is absent. Present values
                    ' are stored as the enum's integer value.
                    Dim ytFormat As YouTubeVideoFormat = YouTubeVideoFormat.MP4
                    Dim ytResolution = "1080P"
                    Dim dyFormat As DailymotionVideoFormat = DailymotionVideoFormat.MP4_480
                    Dim vmFomat As VimeoVideoFormat = VimeoVideoFormat.MP4
                    Dim ykFormat As YoukuVideoFromat = YoukuVideoFromat.MP4
                    Dim vevoFormat As VevoVideoFromat = VevoVideoFromat.MP4
                    If Not node.Attributes("dyFormat") Is Nothing Then
                        dyFormat = CType(CInt(node.Attributes("dyFormat").Value.Trim), DailymotionVideoFormat)
                    End If

                    If Not node.Attributes("vmFormat") Is Nothing Then
                        vmFomat = CType(CInt(node.Attributes("vmFormat").Value.Trim), VimeoVideoFormat)
                    End If

                    If Not node.Attributes("ytFormat") Is Nothing Then
                        ytFormat = CType(CInt(node.Attributes("ytFormat").Value.Trim), YouTubeVideoFormat)
                    End If
                    If Not node.Attributes("ykFormat") Is Nothing Then
                        ykFormat = CType(CInt(node.Attributes("ykFormat").Value.Trim), YoukuVideoFromat)
                    End If

                    If Not node.Attributes("vevoFormat") Is Nothing Then
                        vevoFormat = CType(CInt(node.Attributes("vevoFormat").Value.Trim), VevoVideoFromat)
                    End If

                    If Not node.Attributes("ytResolution") Is Nothing Then
                        ytResolution = node.Attributes("ytResolution").Value.Trim
                    End If
                    If Not node("title") Is Nothing Then
                        filetile = node("title").InnerText.Trim
                    End If

                    ' Items with an empty url or a non-numeric size are skipped without a log
                    ' entry.
                    If url <> "" And IsNumeric(size) Then
                        ' A stored file name takes priority over the stored title. With neither, a
                        ' name is generated from the current time.
                        If filename <> "" Then
                            filetile = Path.GetFileNameWithoutExtension(filename)
                        Else
                            If filetile = "" Then
                                filetile = Tools.GetAutoNameFromTime(False)
                            End If
                        End If
                        Dim newItem = New ctl_download_item(url, filetile, recorded)
                        newItem.Tag = url
                        newItem.FullName = filename

                        newItem.YouTubeVideoFormat = ytFormat
                        newItem.YouTubeVideoResolution = ytResolution
                        newItem.DailymotionVideoFormat = dyFormat
                        newItem.VimeoVideoFormat = vmFomat
                        newItem.YoukuVideoFormat = ykFormat
                        newItem.VevoVideoFormat = vevoFormat

                        ' Segment and DASH state is restored only for unfinished tasks. Completed
                        ' tasks are measured by their final file alone.
                        If status <> DownloadStatus.Complete Then
                            Dim segmentVideo As Xml.XmlNode = Nothing
                            If Not node("youku") Is Nothing Then
                                segmentVideo = node("youku")
                            End If

                            ' When both elements are present, videoSeg wins because it is assigned
                            ' last.
                            If Not node("videoSeg") Is Nothing Then
                                segmentVideo = node("videoSeg")
                            End If

                            If Not segmentVideo Is Nothing Then

                                If Not segmentVideo.Attributes("size") Is Nothing Then
                                    Try
                                        ' An unreadable segment size is ignored and the item keeps
                                        ' its default.
                                        newItem.SegmentVideoSize = CType(segmentVideo.Attributes("size").Value.ToString, UInteger)
                                    Catch ex As Exception

                                    End Try
                                End If

                                If Not segmentVideo.Item("segCompleted") Is Nothing Then
                                    Dim segs = segmentVideo.SelectNodes("segCompleted")
                                    newItem.SegmentDownloadedCompletedSegs = New Hashtable()
                                    For Each segNode As XmlNode In segs
                                        Dim filename1 = Tools.XMLDecode(segNode.Attributes("file").Value)
                                        Dim id = Integer.Parse(segNode.Attributes("id").Value)

                                        ' Segments whose file no longer exists are left out, so
                                        ' their bytes are not counted below. A non-numeric or
                                        ' repeated id throws and ends the load.
                                        If System.IO.File.Exists(filename1) Then
                                            newItem.SegmentDownloadedCompletedSegs.Add(id, filename1)
                                        End If
                                    Next
                                End If

                                If Not segmentVideo.Item("segUnCompleted") Is Nothing Then
                                    Dim segs = segmentVideo.SelectNodes("segUnCompleted")
                                    newItem.SegmentDownloadedUnCompletedSegs = New Hashtable()
                                    For Each segNode As XmlNode In segs
                                        Dim filename1 = Tools.XMLDecode(segNode.Attributes("file").Value)
                                        Dim id = Integer.Parse(segNode.Attributes("id").Value)
                                        If System.IO.File.Exists(filename1) Then
                                            newItem.SegmentDownloadedUnCompletedSegs.Add(id, filename1)
                                        End If
                                    Next
                                End If

                            End If

                            If Not node("youtube") Is Nothing Then
                                Dim ytNode = node("youtube")
                                newItem.YouTubeIsDashFormat = True
                                If Not ytNode("audio") Is Nothing Then
                                    Dim audioFile = ytNode("audio").InnerText.Trim
                                    newItem.YouTubeDashAudioFile = audioFile
                                End If

                                If Not ytNode("video") Is Nothing Then
                                    Dim videoFile = ytNode("video").InnerText.Trim
                                    newItem.YouTubeDashVideoFile = videoFile
                                End If

                            End If


                        End If

                        newItem.Renamed = renamed
                        Dim ByteDownloaded As Int64 = 0
                        ' With no file name, nothing on disk can be measured, so the task restarts
                        ' from zero without ranged download.
                        If newItem.FullName <> "" Then
                            If status = DownloadStatus.Complete Then
                                If File.Exists(newItem.FullName) Then
                                    Dim fi = New FileInfo(newItem.FullName)
                                    ByteDownloaded = fi.Length
                                Else
                                    ' A completed task whose file is gone is dropped rather than
                                    ' shown again.
                                    Continue For
                                End If
                            Else
                                ' For segmented downloads, progress is the sum of the sizes of all
                                ' surviving segment files, complete or not.
                                If Not newItem.SegmentDownloadedCompletedSegs Is Nothing _
                                    OrElse Not newItem.SegmentDownloadedUnCompletedSegs Is Nothing Then
                                    Dim listSegFiles = New ArrayList
                                    If Not newItem.SegmentDownloadedCompletedSegs Is Nothing Then
                                        For Each item As DictionaryEntry In newItem.SegmentDownloadedCompletedSegs
                                            listSegFiles.Add(item.Value)
                                        Next
                                    End If

                                    If Not newItem.SegmentDownloadedUnCompletedSegs Is Nothing Then
                                        For Each item As DictionaryEntry In newItem.SegmentDownloadedUnCompletedSegs
                                            listSegFiles.Add(item.Value)
                                        Next
                                    End If


                                    For Each segFile As String In listSegFiles
                                        Dim f = New FileInfo(segFile)
                                        ByteDownloaded += f.Length
                                    Next
                                    newItem.Range = True
                                Else
                                    ' For DASH downloads, progress is the sum of whichever of the
                                    ' four audio/video files and temp files exist.
                                    If newItem.YouTubeIsDashFormat Then
                                        Dim files = New String() {newItem.YouTubeDashAudioFile, newItem.YouTubeDashVideoFile, _
                                            newItem.YouTubeDashAudioTempFile, newItem.YouTubeDashVideoTempFile
                                        }
                                        For Each f In files
                                            If File.Exists(f) Then
                                                Dim fi = New FileInfo(f)
                                                ByteDownloaded += fi.Length
                                            End If
                                        Next
                                        newItem.Range = True
                                    Else
                                        ' A file named FullName plus ".temp" (for example
                                        ' "clip.mp4.temp") is renamed to TempName so the check
                                        ' below finds it. A failed move is ignored.
                                        Dim tempfile = newItem.FullName & ".temp"
                                        If File.Exists(tempfile) Then
                                            Try
                                                File.Move(tempfile, newItem.TempName)
                                            Catch ex As Exception
                                            End Try
                                        End If

                                        If File.Exists(newItem.TempName) Then 'range downloading
                                            newItem.Range = True
                                            Dim fi = New FileInfo(newItem.TempName)
                                            ByteDownloaded = fi.Length

                                        Else 'directly downloading
                                            If File.Exists(newItem.FullName) Then
                                                newItem.Range = False
                                                Dim fi = New FileInfo(newItem.FullName)
                                                ByteDownloaded = fi.Length
                                                ' A direct download whose file already has the
                                                ' stored size is treated as complete. With size
                                                ' "1048576" and a 1048576-byte file, the status
                                                ' becomes Complete.
                                                If ByteDownloaded = CDbl(size) Then
                                                    status = DownloadStatus.Complete
                                                End If
                                            End If
                                        End If
                                    End If
                                End If

                            End If
                        Else
                            newItem.Range = False

                        End If
                        ' The starting byte count and the current count both begin at the bytes
                        ' found on disk.
                        newItem.InitDownloadByte = ByteDownloaded
                        newItem.DownloadBytes = ByteDownloaded

                        With lvDownload
                            .BeginUpdate()
                            .Items.AddRange(New ListViewItem() {newItem})

                            Dim progress As New ApowersoftProgressBar.SmartProgressBar
                            With progress
                                .ProgressBarBoderStyle = ApowersoftProgressBar.TProgressBarBorderStyle.Flat
                                .ProgressBarBlockSpace = 0
                                .ProgressBarFillColor = Color.SandyBrown
                                .Font = New Font(Font.FontFamily, 7)
                                .Height = 12
                                .Maximum = CLng(size)
                                .Value = ByteDownloaded
                            End With

                            ' Column 3 is the Progress column. Items.Count - 1 is the row that
                            ' AddRange just appended.
                            .AddEmbeddedControl(progress, 3, .Items.Count - 1, DockStyle.Top)
                            .EndUpdate()
                            newItem.ProgressBar = progress

                            ' A paused task keeps the stored size as its total, but only when that
                            ' size is not below the bytes on disk. Every other status uses the
                            ' bytes on disk as the total.
                            If status = DownloadStatus.Paused Then
                                If CDbl(size) >= ByteDownloaded Then
                                    newItem.TotalBytes = CDbl(size)
                                End If
                            Else
                                newItem.TotalBytes = ByteDownloaded
                            End If

                            newItem.Status = status
                            newItem.LeftTime = left_time
                            newItem.ElapsedTime = elapsed_time

                            ' The handler is attached only after the restored status is set.
                            ' Restoring the status therefore never calls
                            ' onItemDownloadStatusChanged.
                            AddHandler newItem.onStatusChanged, New ctl_download_item.onStatusChangedEventHandler(AddressOf onItemDownloadStatusChanged)
                            ' Each url may appear only once in the cache file: Hashtable.Add
                            ' throws on a repeated key, and the outer Catch then ends the load, so
                            ' later items are not restored.
                            urlsMap.Add(url, url)
                        End With
                    End If
                Next
            End If
        Catch ex As Exception
            Tools.log(ex.ToString, True)
        End Try
    End Sub

End Class
