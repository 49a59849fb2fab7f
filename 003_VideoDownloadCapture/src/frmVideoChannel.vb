''' <summary>
''' Collects the video list of a channel, playlist or course page from one of several sites and lets
''' the user pick which videos to hand back to the caller. The constructor chooses a site type from
''' the URL host and relabels the list columns to match. Loading the form starts a worker thread
''' that fetches entries through the matching VideoSearch call, adds them to the list, and for
''' YouTube keeps following page tokens. The flags _isGetting, _stopped and _closing are shared
''' between that thread and the UI handlers, so cancelling or closing during a fetch only takes
''' effect once the fetch call returns. When the user adds videos to the download, the checked items
''' become the videoEntrys dictionary and the dialog returns OK.
''' </summary>
Public Class frmVideoChannel
    Private _url As String = ""
    Private _totalItems As Integer = 0
    ''' <summary>
    ''' Counts YouTube pages from 1 and is advanced after each successful fetch; the status line
    ''' uses it to show which id range is being fetched.
    ''' </summary>
    Private _currentPage As Integer = 1
    ''' <summary>
    ''' Only the Vevo progress callback updates this, so the "video info N of M" status is accurate
    ''' only for Vevo.
    ''' </summary>
    Private _currentIndex As Integer = 1
    Private _channelTitle As String = ""
    ''' <summary>
    ''' True while a fetch call is in flight. stopGetting uses it to choose between asking the fetch
    ''' to stop and finishing the UI.
    ''' </summary>
    Private _isGetting As Boolean = False
    ''' <summary>
    ''' This is set once and never reset, so fetching cannot restart within the same form instance.
    ''' </summary>
    Private _stopped As Boolean = False
    ''' <summary>
    ''' Remembers a close request made during a fetch, so showGettingStatus can close the form after
    ''' the fetch ends.
    ''' </summary>
    Private _closing As Boolean = False
    ''' <summary>
    ''' Stays Nothing unless Download is clicked while at least one item is checked.
    ''' </summary>
    Private _videoEntrys As Dictionary(Of String, String) = Nothing
    Public ReadOnly Property videoEntrys As Dictionary(Of String, String)
        Get
            Return _videoEntrys
        End Get
    End Property
    ''' <summary>
    ''' Defaults to YouTube. A host that matches none of the checks is fetched as a YouTube channel,
    ''' keeps the designer headings for the last two columns, and gets an empty title prefix.
    ''' </summary>
    Private Property _siteType As ctl_channel_item.WebsiteType = ctl_channel_item.WebsiteType.YouTube
    Private _titlePrefix As String = ""
    ''' <summary>
    ''' Building the Uri throws for a relative or malformed URL. The host checks use Contains, so
    ''' subdomains match, and each check is independent, so a later match overrides an earlier one.
    ''' </summary>
    Public Sub New(url As String)
        InitializeComponent()

        Me.Icon = My.Resources.logo
        _url = url
        llChanelUrl.Text = _url
        showGettingStatus()

        lv.Columns(0).Text = "Title"
        lv.Columns(1).Text = "Duration"

        Dim uri As New Uri(_url)
        If uri.Host.ToLower.Contains("youtube.com") Then
            _siteType = ctl_channel_item.WebsiteType.YouTube
            _titlePrefix = "YouTube Channel"
            lv.Columns(2).Text = "Rating"
            lv.Columns(3).Text = "Published"
        End If
        If uri.Host.ToLower.Contains("vevo.com") Then
            _siteType = ctl_channel_item.WebsiteType.VEVO
            _titlePrefix = "Vevo Playlist"
            lv.Columns(2).Text = "Artist"
            lv.Columns(3).Text = "Genres"
            ' Only Vevo fetching reports progress through this event.
            AddHandler GarvoVia.VideoSearch.onVevoPlaylistGetting, AddressOf Me.onVevoPlaylistGetting
        End If
        If uri.Host.ToLower.Contains("safaribooksonline.com") Then
            _siteType = ctl_channel_item.WebsiteType.SafariBooksOnline
            _titlePrefix = "Safari Books Online Lessons"
            lv.Columns(2).Text = "Lesson"
            lv.Columns(3).Text = "Resolution"
        End If
        If uri.Host.ToLower.Contains("lynda.com") Then
            _siteType = ctl_channel_item.WebsiteType.Lynda
            _titlePrefix = "Lynda Video Course"
            lv.Columns(2).Text = "File size"
            lv.Columns(3).Text = "Date released"
        End If
        If uri.Host.ToLower.Contains("rai.tv") Then
            _siteType = ctl_channel_item.WebsiteType.RAITV
            _titlePrefix = "Rai TV"
            lv.Columns(2).Text = "Date released"
            lv.Columns(3).Text = "Author"
        End If
        If uri.Host.ToLower.Contains("nhk.or.jp") Then
            _siteType = ctl_channel_item.WebsiteType.NHKOnline
            _titlePrefix = "NHK Online"
            lv.Columns(2).Text = "Date released"
            lv.Columns(3).Text = "Category"
        End If
        Me.Text = _titlePrefix
        Commform1.Title = Me.Text
        btnCancel.Title = Lang.btnClose
        btnDownload.Title = Lang.btnAddToDownload
        cbCheckAll.Text = Lang.menuSelectAll
        llCancel.Text = Lang.btnCancel

        Lang.Align2Right(CommMain1, btnCancel, btnDownload, Nothing, Nothing, Nothing)
        ' Stretches the URL link so that it ends 10 pixels before the download button.
        llChanelUrl.Width = btnDownload.Left - llChanelUrl.Left - 10
    End Sub
    Private Sub showSelectedVideosCount()
        Try
            ' Zero and one both use the singular wording; only counts above one get "videos".
            If lv.CheckedItems.Count > 1 Then
                lblSelectedCount.Text = String.Format("Selected {0} videos", lv.CheckedItems.Count)
            Else
                lblSelectedCount.Text = String.Format("Selected {0} video", lv.CheckedItems.Count)
            End If
            Lang.Align2Right(lv, lblSelectedCount, Nothing, Nothing, Nothing, Nothing)

        Catch ex As Exception
            Tools.log(ex.ToString, True)
        End Try
    End Sub
    Private Sub showGettingStatus()
        Try
            ' Once stopped, the status shows "Canceling" while a fetch is still running, and the
            ' final tally after it returns.
            If _stopped Then
                If _isGetting Then
                    lblStatus.Text = "Canceling, please wait..."
                Else
                    ' If nothing was collected and no title arrived, the status reads "Sorry -
                    ' collected 0 videos".
                    If lv.Items.Count = 0 AndAlso _channelTitle = "" Then
                        _channelTitle = "Sorry"
                    End If
                    lblStatus.Text = String.Format("{0} - collected {1} videos", _channelTitle, lv.Items.Count)
                    lblStatus.Height = 55
                    ' A close that windowFormClosing deferred is completed here, after the fetch
                    ' has finished.
                    If _closing Then
                        Me.Close()
                    End If
                End If
            Else
                If _siteType = ctl_channel_item.WebsiteType.YouTube Then
                    ' YouTube is fetched in pages of 50 ids. For example, page 3 gives b = 101.
                    Dim b = (_currentPage - 1) * 50 + 1
                    Dim e = b + 50
                    If _totalItems = 0 Then
                        lblStatus.Text = String.Format("Getting info... (fetching video ids from {0} to {1})", b, e)
                    Else
                        lblStatus.Text = String.Format("Getting info... (fetching video ids from {0} to {1} of {2})", b, e, _totalItems)
                    End If
                Else
                    If _totalItems = 0 Then
                        lblStatus.Text = "Getting info..."
                    Else
                        lblStatus.Text = String.Format("Getting info... (fetching video info {0} of {1})", _currentIndex, _totalItems)
                    End If
                End If
            End If

        Catch ex As Exception
            Tools.log(ex.ToString, True)
        End Try
    End Sub
    Private Sub showWindowTitle()
        If _channelTitle <> "" Then
            Me.Text = String.Format("{0} ({1})", _titlePrefix, _channelTitle)
            Commform1.Title = Me.Text
        End If
    End Sub
    ''' <summary>
    ''' While a fetch is in flight, this only disables the cancel link and, for Vevo, asks the
    ''' playlist fetch to stop. The worker calls stopGetting again when its call returns, and that
    ''' second call hides the progress bar and link.
    ''' </summary>
    Private Sub stopGetting()
        Try
            _stopped = True
            If _isGetting Then
                llCancel.Enabled = False
                If _siteType = ctl_channel_item.WebsiteType.VEVO Then
                    GarvoVia.VideoSearch.getVevoPlaylistVideosStop()
                End If
            Else
                pb.Visible = False
                llCancel.Visible = False
            End If
            showGettingStatus()
        Catch ex As Exception
            Tools.log(ex.ToString, True)
        End Try
    End Sub
    Private Sub startGetting()

        ' The fetch runs off the UI thread so the form stays responsive while the site calls
        ' block.
        Dim t As New Threading.Thread(Sub()

                                          _startGetting()

                                      End Sub)
        t.Start()
    End Sub
    ''' <summary>
    ''' For YouTube, each further page is fetched by a recursive call with that page's token, so one
    ''' call frame is added per page.
    ''' </summary>
    Private Sub _startGetting(Optional ByVal nextPageToken As String = "")
        Try
            If Not _stopped Then
                _isGetting = True
                showGettingStatus()
                Dim searchEntry As GarvoVia.SearchInfo = Nothing
                Select Case _siteType
                    Case ctl_channel_item.WebsiteType.YouTube
                        searchEntry = GarvoVia.VideoSearch.getYouTubeChannelVideos(_url, nextPageToken)
                    Case ctl_channel_item.WebsiteType.VEVO
                        searchEntry = GarvoVia.VideoSearch.getVevoPlaylistVideos(_url)
                    Case ctl_channel_item.WebsiteType.SafariBooksOnline
                        searchEntry = GarvoVia.VideoSearch.getSafariBooksOnlinePlaylistVideos(_url)
                    Case ctl_channel_item.WebsiteType.Lynda
                        searchEntry = GarvoVia.VideoSearch.getLyndaOnlinePlaylistVideos(_url)
                    Case ctl_channel_item.WebsiteType.RAITV
                        searchEntry = GarvoVia.VideoSearch.getRaiTVPlaylistVideos(_url)
                    Case ctl_channel_item.WebsiteType.NHKOnline
                        searchEntry = GarvoVia.VideoSearch.getNHKOnlinePlaylistVideos(_url)
                End Select
                ' The success path needs a result with at least one entry. Anything else goes to
                ' the error branch below.
                If searchEntry IsNot Nothing AndAlso searchEntry.Entrys IsNot Nothing AndAlso searchEntry.Entrys.Length > 0 Then
                    ' The total and the author name are taken only from the first non-empty
                    ' response.
                    If _totalItems = 0 Then
                        _totalItems = searchEntry.TotalResults
                    End If
                    If _channelTitle = "" Then
                        _channelTitle = searchEntry.AuthorName
                    End If
                    ' For these four sites the feed title replaces the author name on every
                    ' response.
                    If _siteType = ctl_channel_item.WebsiteType.SafariBooksOnline OrElse _siteType = ctl_channel_item.WebsiteType.Lynda OrElse _siteType = ctl_channel_item.WebsiteType.RAITV OrElse _siteType = ctl_channel_item.WebsiteType.NHKOnline Then
                        _channelTitle = searchEntry.FeedTitle
                    End If
                    showWindowTitle()
                    Dim arrItem() As ctl_channel_item = Nothing
                    Dim count As Integer = 0
                    ' Entries with an empty Link are skipped. The array grows by one per kept
                    ' entry and stays Nothing if every entry is skipped.
                    For Each x In searchEntry.Entrys
                        If x.Link <> "" Then
                            ReDim Preserve arrItem(count)
                            arrItem(count) = New ctl_channel_item(x, _siteType)
                            count += 1
                        End If
                    Next
                    If arrItem IsNot Nothing Then
                        lv.BeginUpdate()
                        lv.Items.AddRange(arrItem)
                        lv.EndUpdate()
                    End If
                    showSelectedVideosCount()
                    ' _isGetting is cleared before recursing or stopping, so a stop that comes
                    ' next takes its finishing branch rather than its waiting branch.
                    _currentPage += 1
                    _isGetting = False
                    If _siteType = ctl_channel_item.WebsiteType.YouTube Then
                        ' When a cancel arrives between pages, the recursive call sees _stopped
                        ' and ends the loop through stopGetting.
                        If Not String.IsNullOrEmpty(searchEntry.nextPageToken) Then
                            _startGetting(searchEntry.nextPageToken)
                        Else
                            stopGetting()
                        End If
                    Else
                        stopGetting()
                    End If
                Else
                    _isGetting = False
                    stopGetting()
                    If searchEntry.ErrorMessage.Trim <> "" Then
                        ' The error box is shown on the UI thread by invoking the DoSomething
                        ' delegate.
                        Me.Invoke(DoSomething, New Object() {"show_error_message_box", searchEntry.ErrorMessage})
                    End If
                End If
            Else
                stopGetting()
            End If

        Catch ex As Exception
            _isGetting = False
            stopGetting()
            Tools.log(ex.ToString, True)
        End Try
    End Sub
    ''' <summary>
    ''' Vevo progress callback that feeds the title, total and current index into the window title
    ''' and the status line.
    ''' </summary>
    Private Sub onVevoPlaylistGetting(title As String, totalCount As Integer, currentIndex As Integer)
        If _channelTitle = "" Then
            _channelTitle = title
        End If
        _totalItems = totalCount
        _currentIndex = currentIndex
        showWindowTitle()
        showGettingStatus()
    End Sub
    ''' <summary>
    ''' Closing during a fetch is cancelled and turned into a stop request. _closing makes the form
    ''' close itself once the fetch returns. With no fetch running, the close proceeds normally.
    ''' </summary>
    Private Sub windowFormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Try
            If _isGetting Then
                btnCancel.Enabled = False
                stopGetting()
                _closing = True
                e.Cancel = True
            End If
        Catch ex As Exception
            Tools.log(ex.ToString, True)
        End Try
    End Sub

    Private Sub window_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        showSelectedVideosCount()
        startGetting()
    End Sub


    ''' <summary>
    ''' The dialog closes with Cancel, and videoEntrys keeps whatever it held before.
    ''' </summary>
    Private Sub btnCancel_MyClick(sender As Object, e As EventArgs) Handles btnCancel.MyClick
        Me.DialogResult = DialogResult.Cancel
    End Sub

    Private Sub cbCheckAll_CheckedChanged(sender As Object, e As EventArgs) Handles cbCheckAll.CheckedChanged
        Try
            If lv.Items.Count > 0 Then
                lv.BeginUpdate()
                ' The update is wrapped in BeginUpdate/EndUpdate so the list redraws once rather
                ' than once per item.
                For Each x As ctl_channel_item In lv.Items
                    x.Checked = cbCheckAll.Checked
                Next
                lv.EndUpdate()
            End If
            showSelectedVideosCount()
        Catch ex As Exception
            Tools.log(ex.ToString, True)
        End Try
    End Sub

    Private Sub llCancel_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles llCancel.LinkClicked
        stopGetting()
    End Sub

    Private Sub llChanelUrl_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles llChanelUrl.LinkClicked
        Tools.OpenWebsite(_url)
    End Sub

    ''' <summary>
    ''' If several checked items share a URL, the first title is kept. The dialog returns OK even
    ''' when no item is checked, in which case videoEntrys is left as it was.
    ''' </summary>
    Private Sub btnDownload_MyClick(sender As Object, e As EventArgs) Handles btnDownload.MyClick
        Try
            If lv.CheckedItems.Count > 0 Then
                _videoEntrys = New Dictionary(Of String, String)
                For i As Integer = 0 To lv.CheckedItems.Count - 1
                    Dim item As ctl_channel_item = lv.CheckedItems(i)
                    If Not _videoEntrys.ContainsKey(item.videoUrl) Then
                        _videoEntrys.Add(item.videoUrl, item.videoTitle)
                    End If
                Next
            End If
            Me.DialogResult = DialogResult.OK
        Catch ex As Exception
            Tools.log(ex.ToString, True)
        End Try

    End Sub

    Private Sub lv_ItemChecked(sender As Object, e As ItemCheckedEventArgs) Handles lv.ItemChecked
        ' The download button is enabled only while at least one item is checked.
        btnDownload.Enabled = lv.CheckedItems.Count > 0
        showSelectedVideosCount()
    End Sub


    ''' <summary>
    ''' Used with Invoke so that the worker thread can reach the UI thread. ActionType chooses the
    ''' action and Args carries its data.
    ''' </summary>
    Private DoSomething As delegateDoSomething = New delegateDoSomething(AddressOf Do_Something)
    Private Delegate Sub delegateDoSomething(ActionType As String, Args As Object)
    Private Sub Do_Something(ActionType As String, Args As Object)
        Select Case ActionType
            Case "show_error_message_box"
                Tools.MsgBox.Show(Args.ToString, MsgboxType.Critical, False)
        End Select
    End Sub

    Private Sub cms_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles cms.Opening
        ' Copy URL is enabled only when a row is selected. Selection is separate from the
        ' checkboxes.
        CopyURLToolStripMenuItem.Enabled = lv.SelectedItems.Count > 0
    End Sub

    Private Sub CopyURLToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CopyURLToolStripMenuItem.Click
        Try
            ' Each selected URL is copied on its own CRLF-terminated line. Any exception, such as
            ' a busy clipboard, is swallowed without logging.
            Dim content As New Text.StringBuilder
            For Each item As ctl_channel_item In lv.SelectedItems
                content.Append(item.videoUrl & vbCrLf)
            Next
            My.Computer.Clipboard.SetText(content.ToString)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub lv_DoubleClick(sender As Object, e As EventArgs) Handles lv.DoubleClick
        Try
            If lv.SelectedItems.Count > 0 Then
                ' On a double click, only the first selected item's URL is opened.
                Dim item As ctl_channel_item = lv.SelectedItems(0)
                Tools.OpenWebsite(item.videoUrl)
            End If
        Catch ex As Exception
        End Try
    End Sub
End Class
