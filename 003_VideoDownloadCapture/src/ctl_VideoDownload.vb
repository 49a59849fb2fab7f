' Manages the download list of a video downloader. New tasks come from typed, pasted, dropped or
' batch URLs, from search results, from channel pages and from a local capture proxy. They reach
' the 'add_record_item_into_lvDownload' branch of Do_Something through Add2Download or
' AddRecordedMedia, which first reserve the URL in urlsMap, the shared guard against duplicates.
' canStartDownloading caps concurrent downloads, and each status change lets
' onItemDownloadStatusChanged start waiting items. SaveDownloadTask writes the list as XML and
' LoadDownloadTask rebuilds it; Init runs the load only after Init_Download has created the eight
' columns, whose column 3 hosts each row's progress bar.
Imports Fiddler
Imports Microsoft.Win32
Imports System.Windows.Forms
Imports System.Security
Imports GarvoVia
Imports System.IO
Imports System.Xml
Imports System.Text
Imports System.Threading

Partial Public Class ctl_VideoDownload
    ''' <summary>
    ''' Set by the lvDownload MouseClick handler on every click. Start_Rename and End_Rename work on
    ''' the row it hit, so F2 and the Rename menu act on the last clicked row rather than on the
    ''' current selection. It stays Nothing until the first click, and until then Start_Rename does
    ''' nothing.
    ''' </summary>
    Dim hitinfo As System.Windows.Forms.ListViewHitTestInfo = Nothing
    ''' <summary>
    ''' One shared text box, parented to lvDownload in Init. It stays hidden between renames and is
    ''' moved over the file-name cell each time a rename starts.
    ''' </summary>
    Private editbox As New TextBox

    ''' <summary>
    ''' Raised by menuConvert_Click with the paths of the selected completed files that still exist
    ''' on disk. It is never raised with an empty array.
    ''' </summary>
    Public Event Add2Convert As Add2ConvertEventHandler

    ''' <summary>
    ''' 下载任务总数
    ''' </summary>
    ''' <remarks></remarks>
    Private Download_Task_Count As Integer = 0


    Private frmBrowser As frmWebbrowser = Nothing
    ''' <summary>
    ''' True while Init or InitRecommendVideoChannelComboBox is filling controls. The combo box and
    ''' splitter handlers check it, so the selection and splitter position set during start-up are
    ''' not taken as user actions: no channel is added and no panel height is saved.
    ''' </summary>
    Private isInit As Boolean = True

    ''' <summary>
    ''' Keys are the normalized URLs of the items in the list, and each value equals its key.
    ''' Add2Download and AddRecordedMedia refuse a URL that is already present, and the delete and
    ''' remove paths take the item's URL out again. LoadDownloadTask creates the table, or the add
    ''' paths create it lazily if loading has not run.
    ''' </summary>
    Private urlsMap As Hashtable

    ''' <summary>
    ''' Bound once so that any caller can marshal work to the UI thread with Me.Invoke(DoSomething,
    ''' action, args). The action strings must match the Case labels in Do_Something exactly, or the
    ''' call does nothing.
    ''' </summary>
    Dim DoSomething As delegateDoSomething = AddressOf Do_Something

    ''' <summary>
    ''' True only while Add2Download adds the videos picked in the channel browser. Already listed
    ''' URLs in that batch are then skipped silently instead of showing one message per duplicate.
    ''' </summary>
    Private _dontShowDuplicateUrl As Boolean = False

    ''' <summary>
    ''' Searching State
    ''' used when binding child elements of selected source.
    ''' </summary>
    ''' <remarks></remarks>
    Public isSearching As Boolean = False

    Public Sub New()
        InitializeComponent()
    End Sub


#Region "Properities"

    ''' <summary>
    ''' Screen position used to anchor the floating format tip. Location is relative to the button's
    ''' parent, so converting it with Me.PointToScreen matches the button only while the button sits
    ''' directly on this control. The point is the button's top-left corner, not its centre.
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

    ''' <summary>
    ''' Reapplies every visible caption from Lang. Layout is suspended for the whole run, so the
    ''' re-measured labels and buttons are placed in one pass. The recorder link names the action
    ''' opposite to the current state: 'disable' while capturing, 'enable' otherwise.
    ''' </summary>
    Public Sub ChangeLanguageText()
        SuspendLayout()
        btnAddToDownload.Title = Lang.btnAddToDownload
        btnAddBatchURLs.Title = Lang.menuAddBatchUrls
        btnPlay.Title = Lang.btnPlay
        btnOpenFolder.Title = Lang.btnOpenFolder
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
        ' Lang.Layout and Align2Right reposition controls whose widths changed with the new texts.
        ' They must run after the captions above are set and before PanelURL is sized from
        ' btnPasteUrl.Left.
        Lang.Layout(llRecordOnOff, llAdvancedRecorder, Nothing, Nothing, Nothing, Nothing)
        Lang.Align2Right(Me.lvDownload, btnDownloadFormartSelect, btnAddToDownload, btnPasteUrl, Nothing, Nothing)
        Lang.Align2Right(Me.lvDownload, btnOpenFolder, btnAddBatchURLs, btnPlay, Nothing, Nothing)
        ' The URL panel stretches up to one pixel left of the paste button. For example,
        ' PanelURL.Left 10 and btnPasteUrl.Left 510 give a width of 499.
        PanelURL.Width = btnPasteUrl.Left - PanelURL.Left - 1
        Me.websiteSource.ChangeLanguageText()
        ' Column captions are set by index and assume the eight columns that Init_Download
        ' created, in that order. Before Init_Download has run, .Columns(0) does not exist and the
        ' first access throws.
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

    ''' <summary>
    ''' Fills the channel combo box from VideoChannels and preselects the first entry. While
    ''' Config.DownloadDisableAdultWebsites is set, titles containing '*' are left out. isInit is
    ''' raised around the fill so that setting SelectedIndex does not make
    ''' cmbRecommendVideoChannel_SelectedIndexChanged add that channel.
    ''' </summary>
    Public Sub InitRecommendVideoChannelComboBox()
        Try
            isInit = True
            VideoChannels.initChannels()
            Dim cmb As ComboBox = Me.cmbRecommendVideoChannel

            cmb.Items.Clear()
            For Each c As VideoChannels.clsChannels In VideoChannels.Channels
                If Config.DownloadDisableAdultWebsites Then
                    If Not c.title.Contains("*") Then
                        cmb.Items.Add(c.title)
                    End If
                Else
                    cmb.Items.Add(c.title)
                End If

            Next
            ' If no title was added, index 0 is out of range. The exception is logged by the
            ' Catch, and isInit is not reset to False here.
            cmb.SelectedIndex = 0
            cmb = Nothing
            isInit = False
        Catch ex As Exception
            Tools.log(ex.ToString, True)
        End Try
    End Sub

    ''' <summary>
    ''' Runs the start-up sequence once the control exists, and the order matters. The search panel
    ''' is registered with the cache before cached results are shown in it. Init_Download creates
    ''' the columns that LoadDownloadTask embeds progress bars into. The recorder may start before
    ''' saved tasks load. Any exception stops the remaining steps, is only logged and leaves isInit
    ''' True.
    ''' </summary>
    Public Sub Init()
        Try
            isInit = True
            SetStyle(ControlStyles.OptimizedDoubleBuffer, True)
            SetStyle(ControlStyles.AllPaintingInWmPaint, True)
            Tools.log("Init fix font", True)
            FormFontFixer.Fix(Me)
            ' Turns off the WinForms cross-thread access check for the whole process. With it off,
            ' the STA thread in CopyUrlFromClipboard can set txtUrl.Text without the
            ' InvalidOperationException the check would raise.
            Control.CheckForIllegalCrossThreadCalls = False

            Tools.Cache.PanelSearchResult = Me.Panel_ShowSearchResult
            Tools.log("Init load search videos into panel", True)

            ' Search results cached from an earlier session, or Nothing when there are none. They
            ' are shown through the same Do_Something branch that displays a fresh search.
            Dim videos As GarvoVia.SearchInfo.VideoEntry() = Tools.Cache.LoadCacheSearch()
            If Not (videos Is Nothing) Then
                Dim si = New SearchInfo
                si.Entrys = videos
                Me.Invoke(DoSomething, "add_search_videos_into_panel", si)
            End If
            Tools.log("Init download list", True)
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
            ' Must follow Init_Download. Each loaded item gets a progress bar embedded in column
            ' 3, and that column does not exist before the columns are added.
            LoadDownloadTask()

            ' The example text is also what menuDelete_Click puts back when the list becomes
            ' empty.
            Me.txtUrl.Text = App.WebExample
            ChangeToExitSearchStatus()
            ' The rename box is limited to 100 characters and stays hidden until Start_Rename. Its
            ' three handlers finish a rename on Enter or on focus loss, and filter file-name
            ' characters while typing.
            With editbox
                .MaxLength = 100
                .Parent = lvDownload
                .Hide()
                AddHandler .LostFocus, AddressOf editbox_LostFocus
                AddHandler .KeyDown, AddressOf editbox_KeyDown
                AddHandler .KeyPress, AddressOf editbox_KeyPress
            End With

            ' Despite the handler's name it is wired to MouseClick, so every single click records
            ' the row under the pointer in hitinfo.
            AddHandler lvDownload.MouseClick, New MouseEventHandler(AddressOf listView_MouseDoubleClick)

            sc.Panel1MinSize = 200
            sc.Panel2MinSize = 150

            ' The button image follows the stored visibility: expand while the search panel shows
            ' and collapse while it is hidden, the same choice btnCollapseExpandSearch_MouseLeave
            ' makes.
            If Config.SearchShowPanel Then
                sc.Panel2Collapsed = False
                Me.btnCollapseExpandSearch.Image = My.Resources.expand
            Else
                sc.Panel2Collapsed = True
                Me.btnCollapseExpandSearch.Image = My.Resources.collapse
            End If

            ' The saved value is the height of the lower panel, measured from the bottom. It is
            ' applied only if it leaves at least Panel1MinSize for the top panel. For example,
            ' sc.Height 600 and a saved 250 pass the check (250 < 400) and give SplitterDistance
            ' 350, while a saved 450 is ignored.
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

    ''' <summary>
    ''' Creates the eight list columns in the order every index-based access in this control
    ''' expects: 0 status, 1 file name, 2 size, 3 progress (host of the embedded bars), 4 speed, 5
    ''' source, 6 time left, 7 elapsed. Each call appends another eight columns, so it must run only
    ''' once.
    ''' </summary>
    Public Sub Init_Download()
        Try
            Dim columns As ListView.ColumnHeaderCollection
            columns = Me.lvDownload.Columns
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
    ''' Keeps the six fixed columns as they are and splits the rest of the list width, less 20
    ''' pixels, two thirds to the file name and one third to the progress column. Example: width 800
    ''' and fixed columns 45+85+85+90+80+80 = 465 leave 800 - 465 - 20 = 315, so the file name gets
    ''' 210 and progress gets 105.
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

    ''' <summary>
    ''' Prepares the supported-site list and then classifies whatever txtUrl holds at that moment.
    ''' </summary>
    Public Sub Init_SupportedVideoWeb()
        Me.websiteSource.Init()
        Me.websiteSource.CheckVideoType(Me.txtUrl.Text.Trim)
    End Sub

    ''' <summary>
    ''' Rebuilds the list from the XML written by SaveDownloadTask. Each item element has file, url
    ''' and optional title children, and attributes for size, status, rename flag, times, recorded
    ''' flag, range and the per-site formats. It may also have videoSeg/youku and youtube children.
    ''' urlsMap is recreated here, replacing any table created earlier. A missing required element
    ''' or attribute, or a URL saved twice, throws and ends the load through the Catch; items
    ''' already added stay.
    ''' </summary>
    Private Sub LoadDownloadTask()
        Dim url As String
        urlsMap = New Hashtable

        Try
            If File.Exists(Config.fileCacheDownload) Then
                Dim xmlDoc = New Xml.XmlDocument
                xmlDoc.Load(Config.fileCacheDownload)
                Dim nodes = xmlDoc.SelectNodes("/Zenvitor/item")
                For Each node As XmlNode In nodes
                    Dim filetile = ""
                    Dim filename = node("file").InnerText.Trim
                    url = node("url").InnerText.Trim
                    ' size, status, renamed, left_time, elapsed_time and recorded are required:
                    ' reading .Value of an absent attribute throws and stops the whole load. The
                    ' format attributes below are optional and fall back to the defaults set here.
                    Dim size = node.Attributes("size").Value.Trim
                    Dim status = CType(CInt(node.Attributes("status").Value.Trim), DownloadStatus)
                    Dim renamed = CType(node.Attributes("renamed").Value.Trim, Boolean)
                    Dim left_time = node.Attributes("left_time").Value.Trim
                    Dim elapsed_time = node.Attributes("elapsed_time").Value.Trim
                    Dim recorded = CType(node.Attributes("recorded").Value.Trim, Boolean)
                    Dim rangeSupported = False

                    If Not node.Attributes("range") Is Nothing Then
                        rangeSupported = CType(node.Attributes("range").Value, Boolean)
                    End If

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

                    ' Entries without a URL, or with a non-numeric size, are skipped. The shown
                    ' title comes from the saved file name when there is one, otherwise from the
                    ' saved title, otherwise from a time-based name.
                    If url <> "" And IsNumeric(size) Then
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

                        ' Segment and YouTube DASH data are read only for unfinished tasks, whose
                        ' partial files are needed to resume. A 'videoSeg' child wins over a
                        ' 'youku' child when both are present; SaveDownloadTask writes only
                        ' 'videoSeg'.
                        If status <> DownloadStatus.Complete Then
                            Dim segmentVideo As Xml.XmlNode = Nothing
                            If Not node("youku") Is Nothing Then
                                segmentVideo = node("youku")
                            End If

                            If Not node("videoSeg") Is Nothing Then
                                segmentVideo = node("videoSeg")
                            End If

                            If Not segmentVideo Is Nothing Then

                                If Not segmentVideo.Attributes("size") Is Nothing Then
                                    Try
                                        ' An unparsable size is ignored, and SegmentVideoSize
                                        ' keeps its default.
                                        newItem.SegmentVideoSize = CType(segmentVideo.Attributes("size").Value.ToString, UInteger)
                                    Catch ex As Exception

                                    End Try
                                End If

                                ' Only segment files still on disk are kept. Ids come from the id
                                ' attribute and must parse as integers, or the whole load stops. A
                                ' repeated id also throws, from Hashtable.Add.
                                If Not segmentVideo.Item("segCompleted") Is Nothing Then
                                    Dim segs = segmentVideo.SelectNodes("segCompleted")
                                    newItem.SegmentDownloadedCompletedSegs = New Hashtable()
                                    For Each segNode As XmlNode In segs
                                        Dim filename1 = Tools.XMLDecode(segNode.Attributes("file").Value)
                                        Dim id = Integer.Parse(segNode.Attributes("id").Value)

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

                            ' A youtube child alone marks the task as DASH, with separate audio
                            ' and video files. The audio and video paths inside it are both
                            ' optional.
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
                        ' Bytes already on disk. The value is both the start of the progress bar
                        ' and the amount already downloaded.
                        Dim ByteDownloaded As Int64 = 0
                        If newItem.FullName <> "" Then
                            ' A completed task whose file is gone is dropped entirely: Continue
                            ' For skips adding it to the list and to urlsMap.
                            If status = DownloadStatus.Complete Then
                                If File.Exists(newItem.FullName) Then
                                    Dim fi = New FileInfo(newItem.FullName)
                                    ByteDownloaded = fi.Length
                                Else
                                    Continue For
                                End If
                            Else
                                ' Segmented downloads sum the sizes of every remembered segment
                                ' file, finished or not. For example, segments of 4 MB, 4 MB and a
                                ' partial 1.5 MB give 9.5 MB. These files were checked for
                                ' existence when they were read above.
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
                                    ' DASH downloads add up those of the audio, video and two
                                    ' temporary files that exist, and Range is set on the item.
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
                                        ' A partial file named FullName plus '.temp' is first
                                        ' moved to TempName, so the checks below only look at
                                        ' TempName. A failed move is ignored and the file stays
                                        ' where it was.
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
                                            ' Without a partial file, the bytes come from FullName
                                            ' itself, and a file whose length equals the saved
                                            ' size is promoted to Complete. Example: a saved size
                                            ' of 52428800 and a 52,428,800-byte file become
                                            ' Complete, while a 30,000,000-byte file stays
                                            ' unfinished with that many bytes counted.
                                            If File.Exists(newItem.FullName) Then
                                                newItem.Range = False
                                                Dim fi = New FileInfo(newItem.FullName)
                                                ByteDownloaded = fi.Length
                                                If ByteDownloaded = CDbl(size) Then
                                                    status = DownloadStatus.Complete
                                                End If
                                            End If
                                        End If
                                    End If
                                End If

                            End If
                        Else
                            ' With no file name yet, nothing can be on disk, so the task starts
                            ' from zero.
                            newItem.Range = False

                        End If
                        newItem.InitDownloadByte = ByteDownloaded
                        newItem.DownloadBytes = ByteDownloaded

                        With lvDownload
                            .BeginUpdate()
                            .Items.AddRange(New ListViewItem() {newItem})

                            ' The bar is embedded in column 3 of the row just added (index Count -
                            ' 1), so it must be created after AddRange. Its Maximum is the saved
                            ' size, which was already checked to be numeric.
                            Dim progress As New ZenvitorProgressBar.SmartProgressBar
                            With progress
                                .ProgressBarBoderStyle = ZenvitorProgressBar.TProgressBarBorderStyle.Flat
                                .ProgressBarBlockSpace = 0
                                .ProgressBarFillColor = Color.SandyBrown
                                .Font = New Font(Font.FontFamily, 7)
                                .Height = 12
                                .Maximum = CLng(size)
                                .Value = ByteDownloaded
                            End With

                            .AddEmbeddedControl(progress, 3, .Items.Count - 1, DockStyle.Top)
                            .EndUpdate()
                            newItem.ProgressBar = progress

                            ' Paused tasks keep the saved size as their total unless more bytes
                            ' than that are on disk; every other status uses the bytes on disk.
                            ' Example: size 100 MB with 40 MB downloaded gives TotalBytes 100 MB
                            ' when Paused, and 40 MB in any other status.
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

                            ' The status handler lets the first Downloading state trigger an
                            ' auto-save and lets any change start waiting tasks. Adding the URL to
                            ' urlsMap blocks adding the same task again.
                            AddHandler newItem.onStatusChanged, New ctl_download_item.onStatusChangedEventHandler(AddressOf onItemDownloadStatusChanged)
                            urlsMap.Add(url, url)
                        End With
                    End If
                Next
            End If
        Catch ex As Exception
            Tools.log(ex.ToString, True)
        End Try
    End Sub



    Private _isCapturing As Boolean
    Private _isDownloading As Boolean

    ''' <summary>
    ''' Writes the list as XML to Config.fileCacheDownload in the format LoadDownloadTask reads.
    ''' With isAutoSave False, active items are stopped and ChangeFileName is called on each item
    ''' first; auto-saves leave downloads running. Only HTTP tasks and completed tasks are written,
    ''' so unfinished tasks of other download types are not restored. An exception before the write
    ''' leaves the previous file as it was, and nothing is logged.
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
                            ' Status is written as one of two codes, 2 for completed items and 3
                            ' for every other state, and LoadDownloadTask casts the code back to
                            ' DownloadStatus. Downloading, waiting and failed items are therefore
                            ' all reloaded with the same single status.
                            Dim status As Integer = 3
                            If ctl_dl_item.Status = DownloadStatus.Complete Then status = 2
                            If ctl_dl_item.DownloadFromType = DownloadType.HTTP OrElse ctl_dl_item.Status = DownloadStatus.Complete Then
                                sb.Append(String.Format("<item status=""{0}"" size=""{1}"" renamed=""{2}"" left_time=""{3}"" elapsed_time=""{4}"" recorded=""{5}"" ytFormat=""{6}"" ytResolution=""{7}"" dyFormat=""{8}"" vmFormat=""{9}"" ykFormat=""{10}"" vevoFormat=""{11}"">", _
                                                        status, .TotalBytes, .Renamed, .LeftTime, .ElapsedTime, .isRecordedVideo, CType(.YouTubeVideoFormat, Int32).ToString, .YouTubeVideoResolution, _
                                                        CType(.DailymotionVideoFormat, Int32), CType(.VimeoVideoFormat, Int32), CType(.YoukuVideoFormat, Int32), CType(.VevoVideoFormat, Int32)))
                                ' The path, URL and title go in CDATA sections, so characters such
                                ' as & and < need no escaping. Segment paths below are attributes
                                ' instead, escaped with Tools.XMLEncode to match Tools.XMLDecode
                                ' on load.
                                sb.Append(String.Format("<file><![CDATA[{0}]]></file>", .FullName))
                                sb.Append(String.Format("<url><![CDATA[{0}]]></url>", .URL))
                                sb.Append(String.Format("<title><![CDATA[{0}]]></title>", .Title))


                                ' Segment and DASH data are saved only for unfinished tasks. An
                                ' error while listing segments is ignored, and the videoSeg
                                ' element keeps only the segments written before it.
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

            ' The whole document is built in memory and written in one call, replacing the
            ' previous file.
            File.WriteAllText(Config.fileCacheDownload, sb.ToString, Encoding.UTF8)

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Each URL from the dialog goes through Add2Download as an online video. Blank lines are
    ''' therefore dropped, missing schemes are added, and each duplicate shows the 'already exists'
    ''' message.
    ''' </summary>
    Public Sub addBatchUrls()
        Try
            Dim foo As New frmAddBatchUrls
            If foo.ShowDialog() = DialogResult.OK Then
                Dim urls As String() = foo.Urls
                If urls IsNot Nothing AndAlso urls.Length > 0 Then
                    For Each url As String In urls
                        Add2Download(GarvoVia.FromType.OnlineVideo, "", url, False)
                    Next
                End If
            End If
        Catch ex As Exception
            Tools.log(ex.ToString, True)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the in-place editor over the file-name cell (sub-item 1) of the last clicked row. The
    ''' old text is stored in the sub-item's Tag before editing starts.
    ''' </summary>
    Private Sub Start_Rename()
        Try
            If hitinfo IsNot Nothing Then
                With hitinfo.Item.SubItems(1)
                    .Tag = .Text
                    Dim rect As Rectangle = .Bounds
                    With editbox
                        .Bounds = rect
                        .Text = hitinfo.Item.SubItems(1).Text
                        .Show()
                        ' Brought to the front: Mono draws the rows in a child window over the list's own
                        ' children, and there only a shown child added again goes on top (BringToFront
                        ' leaves a first child where it is).
                        lvDownload.Controls.Remove(editbox)
                        lvDownload.Controls.Add(editbox)
                        .Focus()
                    End With
                End With
            End If
        Catch ex As Exception
            Tools.log(ex.ToString, True)
        End Try
    End Sub

    ''' <summary>
    ''' Applies the edited name when it is non-empty, differs from the current one and no file of
    ''' that name exists in the item's folder. The new path keeps the old extension:
    ''' D:\Video\clip.mp4 renamed to 'trip' targets D:\Video\trip.mp4. On a clash, a tooltip shows
    ''' for three seconds and the editor stays open. Enter and LostFocus both call this method, so
    ''' after a rename a focus change may run it again; the texts then match, and the second run
    ''' only hides the box and reselects the row.
    ''' </summary>
    Private Sub End_Rename()
        Try
            Me.toolTips.Hide(editbox)
            Dim ctl_DL_Item As ctl_download_item = CType(hitinfo.Item, ctl_download_item)
            With ctl_DL_Item.SubItems(1)
                ' An empty box cancels the rename and leaves the old name.
                If editbox.Text <> "" Then
                    If .Text <> editbox.Text Then
                        Dim newFileName As String = editbox.Text
                        Dim Extension As String = Path.GetExtension(ctl_DL_Item.FullName)
                        Dim toFile As String = IO.Directory.GetParent(ctl_DL_Item.FullName).ToString & "\" & newFileName & Extension
                        If IO.File.Exists(toFile) Then
                            Me.toolTips.Show(Lang.commSameNameError, editbox, 3000)
                            Exit Sub
                        Else
                            .Text = editbox.Text
                            ctl_DL_Item.ChangeFileName()
                        End If
                    End If
                End If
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
            ' These are the characters Windows forbids in file names. Each is refused while
            ' typing, with a three-second tooltip that lists them all.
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

    ''' <summary>
    ''' Hit-tests every click, so the rename commands know which row and cell were last under the
    ''' pointer.
    ''' </summary>
    Private Sub listView_MouseDoubleClick(sender As Object, e As MouseEventArgs)
        hitinfo = lvDownload.HitTest(e.X, e.Y)
    End Sub

    Private Sub RenameToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles menuRename.Click
        Start_Rename()
    End Sub

    ''' <summary>
    ''' Dispatches UI work by action name. It is called through Me.Invoke from other threads, or
    ''' directly when already on the UI thread. Each branch has its own Try, so a failure is logged
    ''' without affecting later calls, and an unknown action name does nothing.
    ''' </summary>
    Private Sub Do_Something(ByVal ActionType As String, ByVal Args As Object)
        Try
            Select Case ActionType
                ' Used by autoStartDownloading for items that were waiting for a free slot.
                Case "item_start_downloading"
                    Dim item As ctl_download_item = CType(Args, ctl_download_item)
                    item.StartDownload()
                Case "show_found_media_file_notice"
                    Try
                        Dim foo As New frmFoundMedia(Args.ToString)
                        foo.Show()
                    Catch ex As Exception
                        Tools.log(ex.ToString, True)
                    End Try
                ' Builds a download item from a SortedList with the keys URL, isRecorded,
                ' FileName, keepTitle, Referer, Cookie, UserAgent and Origin, as filled by
                ' Add2Download and AddRecordedMedia. The caller has already put the URL into
                ' urlsMap.
                Case "add_record_item_into_lvDownload"
                    Try
                        Dim dic As SortedList = CType(Args, SortedList)
                        With Me.lvDownload
                            Dim url As String = CType(dic.Item("URL"), String)
                            Dim isRecorded As Boolean = CType(dic.Item("isRecorded"), Boolean)
                            Dim filename As String = CType(dic.Item("FileName"), String)
                            Dim keepTitle As Boolean = CType(dic.Item("keepTitle"), Boolean)
                            Dim strHtml As String = ""

                            ' Recorded media are named from the last path segment of the URL,
                            ' passed through Tools.UrlDecode and Tools.RemoveInvalidChars, without
                            ' its extension and with a time-based suffix. When that segment is
                            ' 'videoplayback', or the URL does not parse, the name passed in is
                            ' kept.
                            If isRecorded Then
                                Try
                                    Dim u As System.Uri = New System.Uri(url)
                                    Dim urlFileNameLeft As String = Tools.RemoveInvalidChars(Tools.UrlDecode(IO.Path.GetFileName(u.AbsolutePath)))
                                    If urlFileNameLeft <> "videoplayback" Then
                                        Dim raw_FileName_without_extension As String = String.Format("{0}{1}", Tools.CheckFolderPath(Config.DownloadPath), urlFileNameLeft)
                                        ' Combining with the download folder and then taking
                                        ' GetFileNameWithoutExtension only strips the extension;
                                        ' the folder part is dropped again.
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
                            ' Typed and search URLs are matched against the supported sites. For a
                            ' known site, the per-site format from Config is copied onto the item,
                            ' after an optional format dialog when Config.VideoFormatConfirm is
                            ' on. rtmp addresses and schemes other than http and https skip this,
                            ' and any error here leaves the item with its default formats.
                            If Not isRecorded Then
                                Try
                                    If Not url.StartsWith("rtmp") Then
                                        Dim u As Uri = New Uri(url)
                                        If (u.Scheme.ToLower = "http" Or u.Scheme.ToLower = "https") Then
                                            ' Func.AV.CheckVideoType gives an index into
                                            ' AllSupportedWebsites, which yields the host name of
                                            ' the matched site that the comparisons below test.
                                            Dim videoPageServerType As String = Func.AV.AllSupportedWebsites(Func.AV.CheckVideoType(url))
                                            If videoPageServerType = "youtube.com" Or videoPageServerType = "youtu.be" Then
                                                If Config.VideoFormatConfirm Then
                                                    Dim format As New frmDownloadFormat(VideoFormatWebsites.YouTube)
                                                    format.Owner = frmMain
                                                    format.ShowDialog()
                                                    frmMain.ActiveMe()

                                                    ' ShowHowToEnableTips returns at once while
                                                    ' VideoFormatConfirm is still true, so its tip
                                                    ' appears only if the setting is false once the
                                                    ' dialog has closed.
                                                    ShowHowToEnableTips()
                                                End If
                                                ' The format is read from Config after the dialog,
                                                ' so the item uses whatever the dialog stored there.
                                                ' MP3 sets no resolution, and the item keeps its
                                                ' default.
                                                ctl_dl_item.YouTubeVideoFormat = Config.YouTubeVideoFormat
                                                Select Case ctl_dl_item.YouTubeVideoFormat
                                                    Case YouTubeVideoFormat.MP4HD
                                                        ctl_dl_item.YouTubeVideoResolution = Config.YouTubeHDResolution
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
                                                ' For Youku, the chosen quality travels in the URL
                                                ' itself as a yk_quality value holding the enum
                                                ' name, while urlsMap holds the URL without it.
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
                            ' RTMPStartDownload drops duplicate or too-short RTMP streams once
                            ' they start.
                            AddHandler ctl_dl_item.RTMPStartDownload, AddressOf Me.RTMPStartDownload
                            ctl_dl_item.Referer = CType(dic.Item("Referer"), String)
                            ctl_dl_item.Cookie = CType(dic.Item("Cookie"), String)
                            ctl_dl_item.UserAgent = CType(dic.Item("UserAgent"), String)
                            ctl_dl_item.Origin = CType(dic.Item("Origin"), String)
                            ctl_dl_item.Html = strHtml
                            ctl_dl_item.keepTitle = keepTitle
                            ' The row is added before the progress bar so that Items.Count - 1 is
                            ' its index when the bar is embedded in column 3.
                            .BeginUpdate()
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
                            AddHandler ctl_dl_item.onStatusChanged, AddressOf Me.onItemDownloadStatusChanged
                            ctl_dl_item.ProgressBar = smartProgressBar
                            ' Items over the concurrent limit wait with status Waitting instead of
                            ' starting. With Config.DownloadAuto off the item stays Paused (as New
                            ' leaves it) until Start.
                            If Config.DownloadAuto AndAlso canStartDownloading() Then
                                ctl_dl_item.StartDownload()
                            ElseIf Config.DownloadAuto Then
                                ctl_dl_item.Status = DownloadStatus.Waitting
                            End If
                        End With
                    Catch ex As Exception
                        Tools.log(ex.ToString, True)
                    End Try
                Case "show_error_message"
                    Tools.MsgBox.Show(Args.ToString, MsgboxType.Critical, False)
                ' Replaces the panel's contents with one SearchItem per non-null entry, each wired
                ' to AddSearchToDownload. Nothing as the argument leaves the panel untouched,
                ' while a list holding only null entries clears it.
                Case "add_search_videos_into_panel"
                    Try
                        Dim d As GarvoVia.SearchInfo = CType(Args, GarvoVia.SearchInfo)
                        If d Is Nothing Then Exit Select
                        With Me.Panel_ShowSearchResult
                            .SuspendLayout()
                            .Controls.Clear()
                            Dim items() As SearchItem = Nothing
                            Dim i As Integer = 0
                            For Each entry As GarvoVia.SearchInfo.VideoEntry In d.Entrys
                                If entry IsNot Nothing Then
                                    With entry
                                        ' The array grows by one per kept entry, so its indexes
                                        ' stay contiguous even when null entries are skipped.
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

    ''' <summary>
    ''' Runs when an RTMP item starts. If another RTMP item already has the same URL, the starting
    ''' one is stopped, removed and its file deleted, and nothing else is checked. Otherwise a
    ''' stream whose known duration is below Config.RecordRTMPDuration seconds is discarded the same
    ''' way. With a limit of 30, a 12-second stream is removed, a 45-second one is kept, and one
    ''' with duration 0 (unknown) is always kept.
    ''' </summary>
    Private Sub RTMPStartDownload(ByVal sender As ctl_download_item)
        Try
            'Remove duplicate item.
            With lvDownload
                ' The removal happens inside the For Each over .Items. Exit Sub leaves the loop
                ' right afterwards, so the enumeration does not continue over the changed
                ' collection.
                For Each item As ctl_download_item In .Items
                    If item Is sender Then Continue For
                    If item.DownloadFromType = DownloadType.RTMP Then
                        If sender.URL = item.URL Then
                            Tools.log("Remove duplicate rtmp stream", True)
                            sender.StopDownload(True)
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

    ''' <summary>
    ''' Stopping and starting again makes StartRecord read the recorder settings, such as
    ''' Config.RecordDecryptHTTPS, afresh. Nothing happens when the proxy is not running, and errors
    ''' are ignored.
    ''' </summary>
    Public Sub restartRecorder()
        Try
            If Fiddler.FiddlerApplication.IsStarted Then
                StopRecord()
                StartRecord()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Copy of Config.RecordDecryptHTTPS taken when the proxy last started.
    ''' </summary>
    Public Property isFiddlerMonitorHTTPS As Boolean

    ''' <summary>
    ''' Starts the capture proxy if it is not already running. Whenever no exception occurs, it
    ''' switches the UI to the capturing state and returns True. The three handlers are attached
    ''' before Startup, and StopRecord removes the same three. An exception is logged, and the
    ''' function returns its default, False.
    ''' </summary>
    Public Function StartRecord() As Boolean
        Try
            If Not Fiddler.FiddlerApplication.IsStarted Then
                AddHandler Fiddler.FiddlerApplication.ResponseHeadersAvailable, AddressOf Me.FiddlerApplication_ResponseHeadersAvailable
                AddHandler Fiddler.FiddlerApplication.BeforeReturningError, AddressOf Me.FiddlerApplication_BeforeReturningError
                AddHandler Fiddler.FiddlerApplication.AfterSessionComplete, AddressOf Me.FiddlerApplication_AfterSessionComplete

                isFiddlerMonitorHTTPS = Config.RecordDecryptHTTPS

                ' With HTTPS decryption on, the root certificate is created and trusted if needed,
                ' and TrustCert.exe is started with its subject. With it off, TrustCert.exe is
                ' started with -u for an existing root certificate, and the generated certificates
                ' are removed. Failures while running the helper are ignored.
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
                ' Tries ports 8888 to 8898 on the loopback address, eleven in all. Opening and
                ' closing a TcpListener first checks that the port is free. A SocketException logs
                ' the port and moves on to the next one, and the loop ends at the first port where
                ' the proxy reports that it started.
                Dim Port As Integer = 8888
                For i As Integer = 0 To 10
                    Dim NowPort As Object = Port + i
                    Dim TcpIP As Net.IPAddress = Net.IPAddress.Loopback
                    Try
                        Dim oListener As New System.Net.Sockets.TcpListener(TcpIP, CType(NowPort, Int32))
                        oListener.Start()
                        oListener.Stop()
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

            ' The link text shows the next action (disable), and the green colour and scanning
            ' image mark the capturing state. StopRecord sets the opposite.
            Me.llRecordOnOff.Text = Lang.downloadDisableRecorder
            Lang.Layout(Me.llRecordOnOff, Me.llAdvancedRecorder, Nothing, Nothing, Nothing, Nothing)
            Me.llRecordOnOff.LinkColor = Color.FromArgb(0, 192, 0)
            Me.picRecordingStatus.Image = My.Resources.scaning_start
            Me.isCapturing = True

            Return True
        Catch ex As Exception
            Tools.log(ex.ToString, True)
        End Try
    End Function



#Region "Events"
    ''' <summary>
    ''' Carries the paths of the completed files the user sent to conversion.
    ''' </summary>
    Public Delegate Sub Add2ConvertEventHandler(ByVal fullName As String())
    ''' <summary>
    ''' Matches Do_Something, so it can be passed to Control.Invoke with an action name and its
    ''' argument.
    ''' </summary>
    Private Delegate Sub delegateDoSomething(ByVal ActionType As String, ByVal Args As Object)
#End Region 'Events

#Region "&Variables"

#End Region 'Variables

#Region "Methods"

#Region "Control Delete"
    ''' <summary>
    ''' Deletes the selected tasks and their files after one confirmation: the final file, the
    ''' partial TempName file and every remembered segment file. It then removes the URL from
    ''' urlsMap and the row. Items are walked from the last selected index down, because each Remove
    ''' shrinks SelectedItems and going upwards would skip items. Deletion errors are ignored
    ''' without a message.
    ''' </summary>
    Private Sub menuDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuDelete.Click
        Try
            ' The shared message text names a single file. Its placeholder, and the doubled space
            ' left behind, are removed so the text reads for any number of items.
            Dim cmsg As String = Lang.commDeleteFileFromDisk.Replace("'[#FileName#]'", "").Replace("  ", " ").Trim()
            If Tools.MsgBox.Show(cmsg, MsgboxType.Query, False) = DialogResult.Yes Then
                With lvDownload
                    .BeginUpdate()
                    For i As Integer = .SelectedItems.Count - 1 To 0 Step -1
                        Dim item As ctl_download_item = DirectCast(.SelectedItems(i), ctl_download_item)
                        If item.Status <> DownloadStatus.Complete Then
                            item.StopDownload(True)
                        End If

                        Dim FullName As String = item.FullName, TempName As String = item.TempName

                        If FullName <> "" Then
                            Try
                                If System.IO.File.Exists(FullName) Then
                                    System.IO.File.Delete(FullName)
                                End If
                            Catch ex As Exception
                            End Try
                        End If

                        If TempName <> "" Then
                            Try
                                If System.IO.File.Exists(TempName) Then
                                    System.IO.File.Delete(TempName)
                                End If
                            Catch ex As Exception
                            End Try
                        End If


                        If item.SegmentDownloadedCompletedSegs IsNot Nothing OrElse item.SegmentDownloadedUnCompletedSegs IsNot Nothing Then
                            Dim segs As New ArrayList

                            If item.SegmentDownloadedCompletedSegs IsNot Nothing Then
                                For Each de As DictionaryEntry In item.SegmentDownloadedCompletedSegs
                                    segs.Add(de.Value)
                                Next
                            End If

                            If item.SegmentDownloadedUnCompletedSegs IsNot Nothing Then
                                For Each de As DictionaryEntry In item.SegmentDownloadedUnCompletedSegs
                                    segs.Add(de.Value)
                                Next
                            End If

                            Try
                                For Each seg As String In segs
                                    System.IO.File.Delete(seg)
                                Next
                            Catch ee As Exception
                            End Try
                        End If


                        If urlsMap IsNot Nothing Then
                            If urlsMap.ContainsKey(item.URL) Then
                                urlsMap.Remove(item.URL)
                            End If
                        End If

                        .SelectedItems(i).Remove()
                    Next

                    .EndUpdate()

                    ' An empty list resets the URL box to the example text shown at start-up.
                    If .Items.Count = 0 Then
                        Me.txtUrl.Text = App.WebExample
                    End If
                End With
            End If
        Catch ex As Exception
        End Try
    End Sub


#End Region 'Control Delete

#Region "Custom Download Format"
    ''' <summary>
    ''' Any floating tip from ShowHowToEnableTips is closed first, since it is placed next to this
    ''' button. The dialog then opens on the YouTube formats.
    ''' </summary>
    Private Sub btnDownloadFormartSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDownloadFormartSelect.Click

        If frmMain.formFloatTips IsNot Nothing Then
            frmMain.formFloatTips.Close()
            frmMain.formFloatTips = Nothing
        End If

        Dim frm As New frmDownloadFormat(VideoFormatWebsites.YouTube)

        frm.ShowDialog()
    End Sub
    Private Sub btnDownloadFormartSelect_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDownloadFormartSelect.MouseEnter
        btnDownloadFormartSelect.Image = My.Resources.settings2
    End Sub
    Private Sub btnDownloadFormartSelect_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDownloadFormartSelect.MouseLeave
        btnDownloadFormartSelect.Image = My.Resources.settings
    End Sub
    ''' <summary>
    ''' Shows a floating tip next to the format button, but only while Config.VideoFormatConfirm is
    ''' off and Config.VideoFormatShowEnableTips is on. The tip is stored in frmMain.formFloatTips
    ''' so that btnDownloadFormartSelect_Click can close it.
    ''' </summary>
    Private Sub ShowHowToEnableTips()
        If Config.VideoFormatConfirm Then
            Return
        End If

        If Config.VideoFormatShowEnableTips = False Then
            Return
        End If

        Dim point As Point = Me.buttonSelectDownloadVideoFormatPoint

        Dim tips As New frmFloatTips
        frmMain.formFloatTips = tips
        With tips
            ' The tip's right edge ends 28 pixels right of the button's left edge, and its top
            ' sits 8 pixels below the button's top. Example: a button at screen point (600, 300)
            ' and a tip 250 wide give Left 378 and Top 308.
            .Left = point.X - .Width + 28
            .Top = point.Y + 8
            .Owner = frmMain
            .Show()
        End With

    End Sub

#End Region 'Custom Download Format

#Region "Download Task - Auto Save"
    ''' <summary>
    ''' Saves periodically while tasks exist; an empty list is not written here. RemoveDownloadItems
    ''' saves directly after its removals.
    ''' </summary>
    Private Sub timerAutoSaveDownloadTask_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timerAutoSaveDownloadTask.Tick
        Try
            With lvDownload
                If .Items.Count > 0 Then
                    SaveDownloadTask(True)
                End If
            End With
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Called for every status change of every item. The first time an item reaches Downloading,
    ''' the list is saved at once and the item is flagged, so its later changes do not save again.
    ''' The auto-save timer is started then if it was off. Afterwards any free slot goes to waiting
    ''' items, so a download that finishes, pauses or fails lets the next one begin.
    ''' </summary>
    Private Sub onItemDownloadStatusChanged(ByVal sender As ctl_download_item, ByVal status As DownloadStatus)
        If Not sender.AutoSavedDownloadTask Then
            If status = DownloadStatus.Downloading Then
                SaveDownloadTask(True)
                sender.AutoSavedDownloadTask = True

                If timerAutoSaveDownloadTask.Enabled = False Then
                    timerAutoSaveDownloadTask.Start()
                End If
            End If
        End If

        If canStartDownloading() Then
            autoStartDownloading()
        End If
    End Sub

    ''' <summary>
    ''' True while fewer items than Config.DownloadMaxCount are Requesting or Downloading. With a
    ''' limit of 3, two Downloading items and one Requesting make 3 and give False; Waitting, Paused
    ''' and other states do not count. A limit of 0 or less never allows a start.
    ''' </summary>
    Private Function canStartDownloading() As Boolean
        Dim nDownloadingCount As Integer = 0

        For Each item As ctl_download_item In lvDownload.Items
            If item.Status = DownloadStatus.Requesting Or item.Status = DownloadStatus.Downloading Then
                nDownloadingCount += 1
            End If
        Next

        If nDownloadingCount >= Config.DownloadMaxCount Then '软件可以同时下载文件多少
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' Starts Waitting items in list order through Do_Something. The limit is checked again after
    ''' each start, and the scan stops as soon as no slot is left.
    ''' </summary>
    Private Sub autoStartDownloading()
        For Each item As ctl_download_item In lvDownload.Items
            If item.Status = DownloadStatus.Waitting Then
                ' Invoke is used even on the UI thread, where it runs the action directly.
                Invoke(DoSomething, New Object() {"item_start_downloading", item})
                If canStartDownloading() = False Then
                    Exit For
                End If
            End If
        Next
    End Sub
#End Region 'Download Task - Auto Save

#Region "复制URL"

    ''' <summary>
    ''' The clipboard is read on a new STA thread, as the clipboard API requires, and the caller
    ''' blocks on Join until it finishes. Empty or whitespace-only clipboard text leaves txtUrl
    ''' unchanged, and errors are ignored.
    ''' </summary>
    Public Sub CopyUrlFromClipboard()

        Try
            Dim th As New Thread(Sub()
                                     Dim txt As String = My.Computer.Clipboard.GetText().Trim()
                                     If txt <> "" Then
                                         Me.txtUrl.Text = txt
                                     End If
                                 End Sub)

            th.SetApartmentState(ApartmentState.STA)
            th.Start()
            th.Join()

        Catch ex As Exception

        End Try

    End Sub

    Private Sub btnPasteUrl_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPasteUrl.Click
        CopyUrlFromClipboard()
    End Sub

    Private Sub btnPasteUrl_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPasteUrl.MouseEnter
        btnPasteUrl.Image = My.Resources.paste
    End Sub

    Private Sub btnPasteUrl_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPasteUrl.MouseLeave
        btnPasteUrl.Image = My.Resources.paste1
    End Sub

    Private Sub btnAddBatchURLs_MyClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddBatchURLs.MyClick
        addBatchUrls()
    End Sub

#End Region '复制URL

#End Region  'Methods

#Region "Add to download"
    ''' <summary>
    ''' Channel and playlist URLs open the channel browser and add the videos checked there. A URL
    ''' already in the list is refused.
    ''' </summary>
    Public Sub Add2Download(ByVal from As GarvoVia.FromType, ByVal title As String, ByVal url As String, ByVal isRecorded As Boolean)
        Try
            url = url.Trim
            If url = "" Then Exit Sub
            If Not url.Contains("://") AndAlso Not url.StartsWith("rtmpdump") Then url = "http://" & url
            ' Each video picked in the channel dialog is added by a recursive call with its title,
            ' with duplicate messages suppressed for the batch. The channel URL itself is never
            ' added to the list or to urlsMap.
            If GarvoVia.GarvoVia.isVideoChannelUrl(url) Then
                Dim frm As New frmVideoChannel(url)
                If frm.ShowDialog() = DialogResult.OK AndAlso frm.videoEntrys IsNot Nothing Then
                    _dontShowDuplicateUrl = True
                    For Each entry As KeyValuePair(Of String, String) In frm.videoEntrys
                        Add2Download(from, entry.Value, entry.Key, False)
                    Next
                    _dontShowDuplicateUrl = False
                End If
                Exit Sub
            End If
            If urlsMap Is Nothing Then urlsMap = New Hashtable
            If urlsMap.ContainsKey(url) Then
                If Not _dontShowDuplicateUrl Then Tools.MsgBox.Show(Lang.downloadUrlExists, MsgboxType.Information, False)
                Exit Sub
            End If
            urlsMap.Add(url, url)
            Dim dic As New SortedList
            dic.Add("URL", url)
            dic.Add("isRecorded", isRecorded)
            dic.Add("FileName", title)
            dic.Add("keepTitle", title <> "")
            dic.Add("Referer", "")
            dic.Add("Cookie", "")
            dic.Add("UserAgent", "")
            dic.Add("Origin", "")
            ' Invoke runs the add on the UI thread and waits for it, so Add2Download can be called
            ' from worker threads.
            Me.Invoke(DoSomething, "add_record_item_into_lvDownload", dic)
        Catch ex As Exception
            Tools.log(ex.ToString, True)
        End Try
    End Sub

    ''' <summary>
    ''' Search results are added with their title, so the new item keeps that title as its name.
    ''' </summary>
    Private Sub AddSearchToDownload(ByVal title As String, ByVal link As String)
        Add2Download(GarvoVia.FromType.Search, title, link, False)
    End Sub

    Private Sub btnAddToDownload_MyClick(ByVal sender As Object, ByVal e As EventArgs) Handles btnAddToDownload.MyClick
        Add2Download(GarvoVia.FromType.Download, "", txtUrl.Text, False)
    End Sub

    ''' <summary>
    ''' SuppressKeyPress keeps the Enter key from reaching the text box after the URL is added.
    ''' </summary>
    Private Sub txtUrl_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtUrl.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.SuppressKeyPress = True
            Add2Download(GarvoVia.FromType.Download, "", txtUrl.Text, False)
        End If
    End Sub

    Private Sub txtUrl_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles txtUrl.DoubleClick
        txtUrl.SelectAll()
    End Sub

    ''' <summary>
    ''' Only text drops are accepted. DragDrop splits the text at line breaks and adds each
    ''' non-empty line as a URL.
    ''' </summary>
    Private Sub lvDownload_DragEnter(ByVal sender As Object, ByVal e As DragEventArgs) Handles lvDownload.DragEnter
        If e.Data.GetDataPresent(DataFormats.Text) Then e.Effect = DragDropEffects.Copy Else e.Effect = DragDropEffects.None
    End Sub

    Private Sub lvDownload_DragDrop(ByVal sender As Object, ByVal e As DragEventArgs) Handles lvDownload.DragDrop
        For Each line As String In e.Data.GetData(DataFormats.Text).ToString.Split(New Char() {vbCr, vbLf}, StringSplitOptions.RemoveEmptyEntries)
            Add2Download(GarvoVia.FromType.Download, "", line, False)
        Next
    End Sub
#End Region

#Region "Download list actions"
    ''' <summary>
    ''' Copies the selection into a typed list, so callers can loop over it while rows are removed.
    ''' </summary>
    Private Function SelectedDownloadItems() As List(Of ctl_download_item)
        Dim items As New List(Of ctl_download_item)
        For Each item As ctl_download_item In lvDownload.SelectedItems
            items.Add(item)
        Next
        Return items
    End Function

    ''' <summary>
    ''' Returns the paths of the given items that are Complete and whose file still exists, in the
    ''' order of the input list.
    ''' </summary>
    Private Function CompletedFiles(ByVal items As List(Of ctl_download_item)) As String()
        Dim files As New List(Of String)
        For Each item In items
            If item.Status = DownloadStatus.Complete AndAlso File.Exists(item.FullName) Then files.Add(item.FullName)
        Next
        Return files.ToArray
    End Function

    ''' <summary>
    ''' Runs when the context menu opens and whenever the selection changes. Waitting items can be
    ''' both started and paused. Play and File Information need exactly one completed file on disk,
    ''' Rename and Log need exactly one selected item, and Convert and the iTunes/mobile commands
    ''' need at least one completed file.
    ''' </summary>
    Private Sub UpdateDownloadMenus(ByVal sender As Object, ByVal e As EventArgs) Handles cmsDownload.Opening, lvDownload.SelectedIndexChanged
        Dim items = SelectedDownloadItems()
        Dim canStart, canPause As Boolean
        For Each item In items
            If item.Status = DownloadStatus.Paused OrElse item.Status = DownloadStatus.Error OrElse item.Status = DownloadStatus.Waitting Then canStart = True
            If item.Status = DownloadStatus.Downloading OrElse item.Status = DownloadStatus.Requesting OrElse item.Status = DownloadStatus.Waitting Then canPause = True
        Next
        Dim files = CompletedFiles(items)
        menuStart.Enabled = canStart
        menuPause.Enabled = canPause
        menuRemove.Enabled = items.Count > 0
        menuDelete.Enabled = items.Count > 0
        menuRename.Enabled = items.Count = 1
        menuShowlog.Enabled = items.Count = 1
        menuPlay.Enabled = files.Length = 1
        btnPlay.Enabled = files.Length = 1
        menuFileInformation.Enabled = files.Length = 1
        menuConvert.Enabled = files.Length > 0
        menuITunes.Enabled = files.Length > 0
        menuAddToMobile.Enabled = files.Length > 0
        menuOpenFolder.Enabled = items.Count > 0
    End Sub

    ''' <summary>
    ''' Restarts paused, failed or waiting items. An item set to Waitting because the concurrency
    ''' limit was reached is picked up later by autoStartDownloading.
    ''' </summary>
    Private Sub menuStart_Click(ByVal sender As Object, ByVal e As EventArgs) Handles menuStart.Click
        For Each item In SelectedDownloadItems()
            If item.Status = DownloadStatus.Paused OrElse item.Status = DownloadStatus.Error OrElse item.Status = DownloadStatus.Waitting Then
                If canStartDownloading() Then item.StartDownload() Else item.Status = DownloadStatus.Waitting
            End If
        Next
    End Sub

    ''' <summary>
    ''' Asks first when Config.DownloadStopConfirm is set, then stops every selected item that is
    ''' active or waiting.
    ''' </summary>
    Private Sub menuPause_Click(ByVal sender As Object, ByVal e As EventArgs) Handles menuPause.Click
        If Config.DownloadStopConfirm AndAlso Tools.MsgBox.Show(Lang.downloadPauseConfirm, MsgboxType.Query, False) <> DialogResult.Yes Then Exit Sub
        For Each item In SelectedDownloadItems()
            If item.Status = DownloadStatus.Downloading OrElse item.Status = DownloadStatus.Requesting OrElse item.Status = DownloadStatus.Waitting Then item.StopDownload()
        Next
    End Sub

    ''' <summary>
    ''' Removes the selected tasks from the list and keeps their files on disk (asked first with
    ''' Config.DownloadDeleteConfirm). The Delete key comes here too.
    ''' </summary>
    Private Sub menuRemove_Click(ByVal sender As Object, ByVal e As EventArgs) Handles menuRemove.Click
        Dim items = SelectedDownloadItems()
        If items.Count > 0 AndAlso Config.DownloadDeleteConfirm AndAlso Tools.MsgBox.Show(Lang.downloadRemoveConfirm, MsgboxType.Query, False) <> DialogResult.Yes Then Exit Sub
        RemoveDownloadItems(items)
    End Sub

    ''' <summary>
    ''' Removes completed tasks without asking; their files stay on disk.
    ''' </summary>
    Private Sub menuClear_Click(ByVal sender As Object, ByVal e As EventArgs) Handles menuClear.Click
        Dim items As New List(Of ctl_download_item)
        For Each item As ctl_download_item In lvDownload.Items
            If item.Status = DownloadStatus.Complete Then items.Add(item)
        Next
        RemoveDownloadItems(items)
    End Sub

    ''' <summary>
    ''' Stops unfinished items, frees their URLs in urlsMap so they can be added again, and removes
    ''' the rows. The list is then saved at once, so the removals reach the file without waiting for
    ''' the timer.
    ''' </summary>
    Private Sub RemoveDownloadItems(ByVal items As List(Of ctl_download_item))
        lvDownload.BeginUpdate()
        For Each item In items
            If item.Status <> DownloadStatus.Complete Then item.StopDownload(True)
            If urlsMap IsNot Nothing Then urlsMap.Remove(item.URL)
            lvDownload.Items.Remove(item)
        Next
        lvDownload.EndUpdate()
        SaveDownloadTask(True)
    End Sub

    ''' <summary>
    ''' Also bound to the list's double-click. Plays only when exactly one selected item is a
    ''' completed file on disk.
    ''' </summary>
    Private Sub PlaySelected(ByVal sender As Object, ByVal e As EventArgs) Handles menuPlay.Click, btnPlay.MyClick, lvDownload.DoubleClick
        Dim files = CompletedFiles(SelectedDownloadItems())
        If files.Length = 1 Then
            Dim frm As New frmPlayer
            frm.Init(files(0))
            frm.Show()
        End If
    End Sub

    ''' <summary>
    ''' The iTunes and mobile commands both open the same form and pass it every selected completed
    ''' file.
    ''' </summary>
    Private Sub menuITunes_Click(ByVal sender As Object, ByVal e As EventArgs) Handles menuITunes.Click, menuAddToMobile.Click
        frmiTunes.Show()
        For Each file In CompletedFiles(SelectedDownloadItems())
            frmiTunes.AddFiles(file)
        Next
    End Sub

    Private Sub menuConvert_Click(ByVal sender As Object, ByVal e As EventArgs) Handles menuConvert.Click
        Dim files = CompletedFiles(SelectedDownloadItems())
        If files.Length > 0 Then RaiseEvent Add2Convert(files)
    End Sub

    ''' <summary>
    ''' Opens the folder of the first selected item's file. When nothing is selected, or that item
    ''' has no file name yet, it opens the download folder instead.
    ''' </summary>
    Private Sub menuOpenFolder_Click(ByVal sender As Object, ByVal e As EventArgs) Handles menuOpenFolder.Click
        Dim items = SelectedDownloadItems()
        If items.Count > 0 AndAlso items(0).FullName <> "" Then
            Tools.OpenFolder(Path.GetDirectoryName(items(0).FullName))
        Else
            Tools.OpenFolder(Config.DownloadPath)
        End If
    End Sub

    Private Sub btnOpenFolder_MyClick(ByVal sender As Object, ByVal e As EventArgs) Handles btnOpenFolder.MyClick
        Tools.OpenFolder(Config.DownloadPath)
    End Sub

    ''' <summary>
    ''' Shows the download log of the single selected item.
    ''' </summary>
    Private Sub menuShowlog_Click(ByVal sender As Object, ByVal e As EventArgs) Handles menuShowlog.Click
        Dim items = SelectedDownloadItems()
        If items.Count = 1 Then
            Dim frm As New frmAppLog(items(0).DownloadLog.ToString)
            frm.ShowDialog()
        End If
    End Sub

    Private Sub menuFileInformation_Click(ByVal sender As Object, ByVal e As EventArgs) Handles menuFileInformation.Click
        Dim files = CompletedFiles(SelectedDownloadItems())
        If files.Length = 1 Then Tools.ShowFileInformation(files(0))
    End Sub

    ''' <summary>
    ''' Delete removes the selected tasks and keeps their files, F2 renames the last clicked row,
    ''' and Ctrl+A selects every row.
    ''' </summary>
    Private Sub lvDownload_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles lvDownload.KeyDown
        If e.KeyCode = Keys.Delete Then
            menuRemove_Click(sender, e)
        ElseIf e.KeyCode = Keys.F2 Then
            Start_Rename()
        ElseIf e.Control AndAlso e.KeyCode = Keys.A Then
            For Each item As ListViewItem In lvDownload.Items
                item.Selected = True
            Next
        End If
    End Sub

    ''' <summary>
    ''' Resize can fire before Init_Download has created the columns. The count check keeps
    ''' AutoAjustListviewColumeWidth from running until all eight exist.
    ''' </summary>
    Private Sub ctl_VideoDownload_Resize(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Resize, lvDownload.Resize
        If lvDownload IsNot Nothing AndAlso lvDownload.Columns.Count = 8 Then AutoAjustListviewColumeWidth()
    End Sub
#End Region

#Region "Search panel and recorder links"
    ''' <summary>
    ''' Resets the search state after a search finishes, and at start-up, and enables the search
    ''' button again.
    ''' </summary>
    Public Sub ChangeToExitSearchStatus()
        isSearching = False
        picSearchLoading.Visible = False
        btnSearch.Enabled = True
    End Sub

    ''' <summary>
    ''' Runs one YouTube search at a time on a background thread, for the first result page filtered
    ''' by the saved duration. Empty input and the placeholder text are ignored. A result without
    ''' entries shows its error message. Otherwise the entries, or Nothing after an exception, go to
    ''' the panel branch of Do_Something, which ignores Nothing. The search state is reset on the UI
    ''' thread in every case.
    ''' </summary>
    Private Sub btnSearch_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSearch.Click
        Dim key As String = txtKeywords.Text.Trim
        If isSearching OrElse key = "" OrElse key = Lang.downloadEnterKeywords Then Exit Sub
        isSearching = True
        picSearchLoading.Visible = True
        btnSearch.Enabled = False
        Dim th As New Thread(Sub()
                                 Dim si As SearchInfo = Nothing
                                 Try
                                     si = (New VideoSearch With {.Duration = Config.SearchDuration}).GetSearchResult(SearchInfo.SearchFrom.YouTube, key, 1, "")
                                 Catch ex As Exception
                                     Tools.log(ex.ToString, True)
                                 End Try
                                 If si IsNot Nothing AndAlso si.Entrys Is Nothing Then
                                     Me.Invoke(DoSomething, "show_error_message", si.ErrorMessage)
                                 Else
                                     Me.Invoke(DoSomething, "add_search_videos_into_panel", si)
                                 End If
                                 Me.Invoke(New MethodInvoker(AddressOf ChangeToExitSearchStatus))
                             End Sub)
        th.IsBackground = True
        th.Start()
    End Sub

    ''' <summary>
    ''' MouseUp restores the hover image and MouseDown sets the normal one, giving a pressed look
    ''' while the button is held.
    ''' </summary>
    Private Sub btnSearch_MouseEnter(ByVal sender As Object, ByVal e As EventArgs) Handles btnSearch.MouseEnter, btnSearch.MouseUp
        btnSearch.Image = My.Resources.btnSearch2
    End Sub

    Private Sub btnSearch_MouseLeave(ByVal sender As Object, ByVal e As EventArgs) Handles btnSearch.MouseLeave, btnSearch.MouseDown
        btnSearch.Image = My.Resources.btnSearch
    End Sub

    Private Sub txtKeywords_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtKeywords.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.SuppressKeyPress = True
            btnSearch_Click(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' Clears the placeholder when the box is clicked; typed keywords are left alone.
    ''' </summary>
    Private Sub txtKeywords_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles txtKeywords.MouseDown
        If txtKeywords.Text = Lang.downloadEnterKeywords Then txtKeywords.Text = ""
    End Sub

    ''' <summary>
    ''' Persists the duration filter used by the next search.
    ''' </summary>
    Private Sub ctlSearchDuration_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ctlSearchDuration.SelectedIndexChanged
        Config.SearchDuration = ctlSearchDuration.VideoDuration
    End Sub

    ''' <summary>
    ''' Choosing a channel adds its URL through Add2Download, which opens the channel browser for
    ''' channel URLs. The handler does nothing while isInit is True, so filling the box at start-up
    ''' adds no channel.
    ''' </summary>
    Private Sub cmbRecommendVideoChannel_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbRecommendVideoChannel.SelectedIndexChanged
        If isInit Then Exit Sub
        For Each c As VideoChannels.clsChannels In VideoChannels.Channels
            If c.title = cmbRecommendVideoChannel.Text Then Add2Download(GarvoVia.FromType.Search, "", c.url, False)
        Next
    End Sub

    ''' <summary>
    ''' Toggles the lower search panel, saves its visibility and redraws the button image through
    ''' the MouseLeave handler.
    ''' </summary>
    Private Sub btnCollapseExpandSearch_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCollapseExpandSearch.Click
        sc.Panel2Collapsed = Not sc.Panel2Collapsed
        Config.SearchShowPanel = Not sc.Panel2Collapsed
        btnCollapseExpandSearch_MouseLeave(sender, e)
    End Sub

    Private Sub btnCollapseExpandSearch_MouseEnter(ByVal sender As Object, ByVal e As EventArgs) Handles btnCollapseExpandSearch.MouseEnter
        btnCollapseExpandSearch.Image = If(sc.Panel2Collapsed, My.Resources.collapse_hover, My.Resources.expand_hover)
    End Sub

    Private Sub btnCollapseExpandSearch_MouseLeave(ByVal sender As Object, ByVal e As EventArgs) Handles btnCollapseExpandSearch.MouseLeave
        btnCollapseExpandSearch.Image = If(sc.Panel2Collapsed, My.Resources.collapse, My.Resources.expand)
    End Sub

    ''' <summary>
    ''' Saves the lower panel's height, the value Init restores. Moves made while isInit is True are
    ''' not saved.
    ''' </summary>
    Private Sub sc_SplitterMoved(ByVal sender As Object, ByVal e As SplitterEventArgs) Handles sc.SplitterMoved
        If Not isInit Then Config.SearchPaenlHeight = sc.Height - sc.SplitterDistance
    End Sub

    ''' <summary>
    ''' The link and the status image both toggle recording, based on isCapturing.
    ''' </summary>
    Private Sub llRecordOnOff_LinkClicked(ByVal sender As Object, ByVal e As EventArgs) Handles llRecordOnOff.LinkClicked, picRecordingStatus.Click
        If isCapturing Then StopRecord() Else StartRecord()
    End Sub

    ''' <summary>
    ''' Reuses the one browser form kept on frmMain, creating it on first use.
    ''' </summary>
    Private Sub llAdvancedRecorder_LinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles llAdvancedRecorder.LinkClicked
        If frmMain.frmBrowser Is Nothing Then frmMain.frmBrowser = New frmWebbrowser
        frmMain.frmBrowser.Show()
        frmMain.frmBrowser.Activate()
    End Sub
#End Region


#Region "Recorder"
    ''' <summary>
    ''' Detaches the three proxy handlers before shutting the proxy down, so a later StartRecord
    ''' does not attach them twice. The UI switches to the stopped state even when the proxy was not
    ''' running.
    ''' </summary>
    Public Sub StopRecord()
        Try
            If Fiddler.FiddlerApplication.IsStarted Then
                RemoveHandler Fiddler.FiddlerApplication.ResponseHeadersAvailable, AddressOf Me.FiddlerApplication_ResponseHeadersAvailable
                RemoveHandler Fiddler.FiddlerApplication.BeforeReturningError, AddressOf Me.FiddlerApplication_BeforeReturningError
                RemoveHandler Fiddler.FiddlerApplication.AfterSessionComplete, AddressOf Me.FiddlerApplication_AfterSessionComplete
                Fiddler.FiddlerApplication.Shutdown()
            End If
            Me.llRecordOnOff.Text = Lang.downloadEnableRecorder
            Lang.Layout(Me.llRecordOnOff, Me.llAdvancedRecorder, Nothing, Nothing, Nothing, Nothing)
            Me.llRecordOnOff.LinkColor = Color.Red
            Me.picRecordingStatus.Image = My.Resources.scan_stop
            Me.isCapturing = False
        Catch ex As Exception
            Tools.log(ex.ToString, True)
        End Try
    End Sub

    ' The proxy raises these on its own threads. A media response (by type, extension and size, see
    ' GarvoVia.CheckCanRecordContentType) is added as a recorded item with the request's headers.
    Private Sub FiddlerApplication_ResponseHeadersAvailable(ByVal oSession As Fiddler.Session)
        Try
            With oSession.oResponse.headers
                If GarvoVia.GarvoVia.CheckCanRecordContentType(oSession.fullUrl, .Item("Content-Type"), .Item("Content-Length"), Config.RecordSizeKB, Config.RecordExcludeFileTypeEnable, Config.RecordExcludeFileType) Then
                    AddRecordedMedia(oSession.fullUrl, oSession)
                End If
            End With
        Catch ex As Exception
            Tools.log(ex.ToString, True)
        End Try
    End Sub

    Private Sub FiddlerApplication_BeforeReturningError(ByVal oSession As Fiddler.Session)
        Tools.log(String.Format("Proxy error {0} for {1}", oSession.responseCode, oSession.fullUrl), True)
    End Sub

    ' Some sites name the media only in the body of an answer (JSON with the stream address).
    Private Sub FiddlerApplication_AfterSessionComplete(ByVal oSession As Fiddler.Session)
        ' Headers are copied into a Hashtable that keeps the first value of each name, because a
        ' response can repeat a header name.
        Try
            Dim headers As New Hashtable
            For Each h As Fiddler.HTTPHeaderItem In oSession.oResponse.headers
                If Not headers.ContainsKey(h.Name) Then headers.Add(h.Name, h.Value)
            Next
            If GarvoVia.GarvoVia.CheckCanRecordContentTypeAfterSessionComplete(oSession.fullUrl, headers) Then
                ' The media URL is taken from the response body, and an empty result means none
                ' was found.
                Dim videoUrl As String = GarvoVia.GarvoVia.GetVideoURLAfterSessionComplete(oSession.fullUrl, oSession.responseBodyBytes)
                If videoUrl <> "" Then AddRecordedMedia(videoUrl, oSession)
            End If
        Catch ex As Exception
            Tools.log(ex.ToString, True)
        End Try
    End Sub

    ' A URL already in the list (a player asks for the same file again, or in ranges) is not added twice.
    Private Sub AddRecordedMedia(ByVal url As String, ByVal oSession As Fiddler.Session)
        ' Runs on the proxy's thread. The request's Referer, Cookie, User-Agent and Origin are
        ' copied into the argument list and passed on to the new item.
        Dim dic As New SortedList
        dic.Add("URL", url)
        dic.Add("isRecorded", True)
        dic.Add("FileName", "")
        dic.Add("keepTitle", False)
        dic.Add("Referer", oSession.oRequest.headers("Referer"))
        dic.Add("Cookie", oSession.oRequest.headers("Cookie"))
        dic.Add("UserAgent", oSession.oRequest.headers("User-Agent"))
        dic.Add("Origin", oSession.oRequest.headers("Origin"))
        ' The duplicate check, the urlsMap entry and the add all run inside one Invoke on the UI
        ' thread, so two proxy threads reporting the same URL at once cannot both add it.
        ' Do_Something is called directly because this code already runs on the UI thread.
        Me.Invoke(New MethodInvoker(Sub()
                                        If urlsMap Is Nothing Then urlsMap = New Hashtable
                                        If urlsMap.ContainsKey(url) Then Exit Sub
                                        urlsMap.Add(url, url)
                                        Tools.log("Found media " & url, True)
                                        Do_Something("add_record_item_into_lvDownload", dic)
                                        ' The found-media notice shows only for newly added URLs,
                                        ' and only when Config.RecordShowNotice is set.
                                        If Config.RecordShowNotice Then Do_Something("show_found_media_file_notice", url)
                                    End Sub))
    End Sub
#End Region
End Class
