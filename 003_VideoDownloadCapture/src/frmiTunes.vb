' Collects media files in a list view, each row with its own progress bar, and on Start walks the
' rows in order on a separate thread. Rows already in MPEG-4 with AVC video and AAC audio go to
' the iTunes library playlist unchanged; other rows are first converted to an .mp4 in
' Config.ConvertPath. The fields vc, isConverting and stopped are shared between the UI handlers
' and that thread. StartConverting launches DoConvert, and StopConverting sets stopped and stops
' the current converter, so the loop ends before its next row. Captions are rebuilt on load and
' whenever Lang.onLanguageChanged fires.
Imports iTunesLib
Imports ZenvitorProgressBar

Public Class frmiTunes
    ''' <summary>
    ''' Converter for the row currently being converted, used by StopConverting to halt it; it is
    ''' replaced per converted row and is not cleared when the loop ends.
    ''' </summary>
    Private vc As iTunes.Converter = Nothing   'Converter
    ''' <summary>
    ''' Set True in DoConvert only when a row actually needs conversion, and cleared at the end of
    ''' the loop and in StopConverting; it chooses the Start/Stop caption, the Remove button state
    ''' and which context menu items are enabled.
    ''' </summary>
    Private isConverting As Boolean = False
    ''' <summary>
    ''' Checked once at the top of each DoConvert iteration, so a stop takes effect between rows;
    ''' StartConverting resets it before each run.
    ''' </summary>
    Private stopped As Boolean = False
    ''' <summary>
    ''' Set once on load from TransferiTunes.IsiTunesAvailable.
    ''' </summary>
    Private iTunesIsAvailable As Boolean = False

#Region "Init"
    ''' <summary>
    ''' Reapplies every caption in the current language, so it must also keep runtime state: the
    ''' Start button shows Stop while isConverting is True. Columns are cleared and re-added with
    ''' fixed widths, and AutoAjustColumeWidth later stretches column 1 (file name) to fill the
    ''' rest.
    ''' </summary>
    Public Sub ChangeLanguageText()
        Try
            Me.Icon = My.Resources.logo

            Me.Text = Lang.btnAddToiTunes
            Me.Commform1.Title = Lang.btnAddToiTunes

            Me.lblTitle.Text = Lang.iTunesTitle

            With Me.ListviewConvert.Columns
                .Clear()
                .Add(Lang.commStatus, 45)
                .Add(Lang.commFileName, 320)
                .Add(Lang.commSize, 65)
                .Add(Lang.commDuration, 85)
                .Add(Lang.commProgress, 130)
            End With
            Me.btnAdd.Title = Lang.btnAdd
            Me.btnRemove.Title = Lang.btnRemove
            If Me.isConverting Then
                Me.btnStart.Title = Lang.btnStop
            Else
                Me.btnStart.Title = Lang.btnStart
            End If
            Me.btnClose.Title = Lang.btnClose

            Me.AddFilesToolStripMenuItem.Text = Lang.menuAddFiles
            Me.RemoveSelectedToolStripMenuItem.Text = Lang.btnRemove
            Me.ClearToolStripMenuItem.Text = Lang.btnClear
            Me.PlayToolStripMenuItem.Text = Lang.btnPlay
            Me.FileInformationToolStripMenuItem.Text = Lang.menuFileInformation
            Me.btnOpenFolder.Title = Lang.btnOpenFolder

            Lang.Layout(Me.btnAdd, Me.btnRemove, Nothing, Nothing, Nothing, Nothing)
            Lang.Align2Right(Me.ListviewConvert, Me.btnClose, Me.btnOpenFolder, Me.btnStart, Nothing, Nothing)
        Catch ex As Exception
            Tools.log(ex.ToString, True)
        End Try
    End Sub

    Public Sub New()

        ' This call is required by the designer.
        ' Add any initialization after the InitializeComponent() call.
        InitializeComponent()
        Try

            ' Subscribing to the language event lets an open dialog relabel itself when the
            ' language changes elsewhere in the program.
            Me.Owner = frmMain
            AddHandler Lang.onLanguageChanged, AddressOf ChangeLanguageText
        Catch ex As Exception
            Tools.log(ex.ToString, True)
        End Try

        ' Load is wired by hand here rather than with Handles, so the captions and iTunes info are
        ' filled when the form first loads.
        AddHandler Me.Load, AddressOf frmiTunes_Load
    End Sub

    ''' <summary>
    ''' Looks for iTunes when the dialog opens; its version, track count and total time are then
    ''' shown.
    ''' </summary>
    Private Sub frmiTunes_Load(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            ChangeLanguageText()
            ' The availability result is stored, while RefreshiTunesInfo separately checks
            ' iTunesApp for Nothing before reading it.
            Me.iTunesIsAvailable = iTunes.TransferiTunes.IsiTunesAvailable()
            RefreshiTunesInfo()
        Catch ex As Exception
            Tools.log(ex.ToString, True)
        End Try
    End Sub
#End Region


#Region "Create"
    ''' <summary>
    ''' Gives the file name column whatever width the other four columns leave. When there are more
    ''' rows than Height / 20, 25 pixels are held back instead of 6, leaving room for a vertical
    ''' scroll bar. Example: Width 700 and the other columns at 45+65+85+130 = 325 give 369, or 344
    ''' once the threshold is passed (a Height of 200 gives a threshold of 10 rows).
    ''' </summary>
    Private Sub AutoAjustColumeWidth()
        Try
            With Me.ListviewConvert
                If .Items.Count > CInt(.Height / 20) Then
                    .Columns(1).Width = .Width - .Columns(0).Width - .Columns(2).Width - .Columns(3).Width - .Columns(4).Width - 25
                Else
                    .Columns(1).Width = .Width - .Columns(0).Width - .Columns(2).Width - .Columns(3).Width - .Columns(4).Width - 6
                End If
            End With
        Catch ex As Exception
            Tools.log(ex.ToString, True)
        End Try
    End Sub
#End Region

#Region "Drag and Drop"
    ''' <summary>
    ''' Each dropped path is added only when its lower-cased extension, which includes the leading
    ''' dot, equals an entry in Func.extNameAll. The inner loop does not exit on a match, so a
    ''' repeated entry in that list would add the file twice. AddFiles does no duplicate check
    ''' either, so dropping the same file twice gives two rows.
    ''' </summary>
    Private Sub ListView_Convert_DragDrop(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles ListviewConvert.DragDrop
        Try
            Dim files() As String = CType(e.Data.GetData(DataFormats.FileDrop), String())
            Dim i As Integer
            For i = 0 To files.Length - 1
                Dim newFiles As String = CType(files(i), String)
                Dim fileExtName As String = IO.Path.GetExtension(newFiles).ToLower
                For Each file As String In Func.extNameAll
                    If fileExtName = file Then
                        AddFiles(newFiles)
                    End If
                Next
            Next
        Catch ex As Exception
            Tools.log(ex.ToString, True)
        End Try
    End Sub

    ''' <summary>
    ''' Only file drops get the Link effect; any other data leaves the effect at None, so Windows
    ''' Forms does not raise DragDrop for it.
    ''' </summary>
    Private Sub ListView_Convert_DragEnter(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles ListviewConvert.DragEnter
        Try
            If e.Data.GetDataPresent(DataFormats.FileDrop, True) = True Then
                e.Effect = DragDropEffects.Link
            End If
        Catch ex As Exception
            Tools.log(ex.ToString, True)
        End Try
    End Sub
#End Region

#Region "Add"
    ''' <summary>
    ''' Lets the user pick several files at once through Config.filter and passes each to AddFiles;
    ''' a cancelled dialog adds nothing.
    ''' </summary>
    Private Sub Add()
        Try
            Dim open As New OpenFileDialog
            With open
                .Multiselect = True
                .Filter = Config.filter
                If .ShowDialog() = DialogResult.OK Then
                    For Each FileName As String In .FileNames
                        AddFiles(FileName)
                    Next
                End If
            End With
        Catch ex As Exception
            Tools.log(ex.ToString, True)
        End Try
    End Sub

    ''' <summary>
    ''' A path that does not exist is skipped silently. A file whose media type checks as Invalid
    ''' shows a message with its name and is not added. Otherwise a row and its progress bar are
    ''' created, and the MediaInfo read here is handed to the row.
    ''' </summary>
    Public Sub AddFiles(ByVal fileName As String)
        Try
            If IO.File.Exists(fileName) Then
                Dim mif As New MediaInfoWrapper.MediaInfo(fileName)
                If Tools.CheckMediaFileType(mif) = VDC.Mplayer.MediaFileType.Invalid Then
                    Tools.MsgBox.Show(Lang.commFileIncorrect.Replace("[#FileName#]", fileName), MsgboxType.Critical, False)
                    Exit Sub
                End If
                Dim lvi As New ctl_itunes_item(fileName, mif)
                With Me.ListviewConvert
                    .BeginUpdate()
                    .Items.AddRange(New ListViewItem() {lvi})
                    Dim progress As New SmartProgressBar
                    With progress
                        .ProgressBarBoderStyle = TProgressBarBorderStyle.StandardSunken
                        .ProgressBarBlockSpace = 0
                        .ProgressBarFillColor = Color.SandyBrown
                        .Font = New Font(Me.Font.FontFamily, 7)
                        .Value = 0
                        .Height = 12
                    End With
                    ' The bar goes into column 4 of the last row, so this must run after AddRange
                    ' has appended the new row.
                    .AddEmbeddedControl(progress, 4, .Items.Count - 1, DockStyle.Top)
                    ' Adding a row can push the count past the scroll bar threshold, so the file
                    ' name column is resized inside the same BeginUpdate/EndUpdate block.
                    AutoAjustColumeWidth()
                    .EndUpdate()

                    'Registe new control
                    lvi.ProgressBar = progress

                    'Update buttons state
                    Me.btnAdd.Enabled = True
                    ' Start becomes available as soon as one valid row exists; Remove and Clear
                    ' disable it again when the list empties.
                    Me.btnStart.Enabled = True
                End With
            End If
        Catch ex As Exception
            Tools.log(ex.ToString, True)
        End Try
    End Sub
#End Region

#Region "Remove"
    ''' <summary>
    ''' Removes every selected row, resizes the name column, and disables Start once no rows remain.
    ''' The cast to ctl_itunes_item holds because AddFiles adds only that type.
    ''' </summary>
    Private Sub Remove()
        Try
            With Me.ListviewConvert
                .BeginUpdate()
                For Each lvi As ctl_itunes_item In .SelectedItems

                    .Items.Remove(lvi)

                Next
                AutoAjustColumeWidth()
                .EndUpdate()

                If .Items.Count = 0 Then
                    Me.btnStart.Enabled = False
                End If
            End With
        Catch ex As Exception
            Tools.log(ex.ToString, True)
        End Try
    End Sub
#End Region

#Region "Clear"
    ''' <summary>
    ''' Empties the list and disables Start; it is reachable only from the context menu, which
    ''' disables Clear while converting.
    ''' </summary>
    Private Sub Clear()
        Try
            With Me.ListviewConvert
                .Items.Clear()
                AutoAjustColumeWidth()
            End With
            Me.btnStart.Enabled = False
        Catch ex As Exception
            Tools.log(ex.ToString, True)
        End Try
    End Sub
#End Region

#Region "Convert"
    Private Sub btnAdd_MyClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.MyClick, AddFilesToolStripMenuItem.Click
        Add()
    End Sub

    ''' <summary>
    ''' Stopping first halts any running converter and makes the worker loop exit before its next
    ''' row; then the main form is brought back to the front.
    ''' </summary>
    Private Sub frmiTunes_Closing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            StopConverting()
            frmMain.ActiveMe()
        Catch ex As Exception
            Tools.log(ex.ToString, True)
        End Try
    End Sub

    ''' <summary>
    ''' Remove is allowed only when no conversion is running and at least one row is selected.
    ''' </summary>
    Private Sub ListviewConvert_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListviewConvert.SelectedIndexChanged
        Try
            With Me.ListviewConvert
                If Not Me.isConverting Then
                    If .SelectedItems.Count > 0 Then
                        Me.btnRemove.Enabled = True
                    Else
                        Me.btnRemove.Enabled = False
                    End If
                Else
                    Me.btnRemove.Enabled = False
                End If
            End With
        Catch ex As Exception
            Tools.log(ex.ToString, True)
        End Try
    End Sub

    ''' <summary>
    ''' Unregistered users must get OK from the trial reminder, and any other result returns before
    ''' any state changes. Add and Remove are then locked, stopped is reset, and DoConvert runs on a
    ''' new thread while the UI stays responsive.
    ''' </summary>
    Public Sub StartConverting()
        Try
            If Not Reg.Registered Then
                Dim frm As New frmReminder_Trial(True)
                If frm.ShowDialog <> DialogResult.OK Then
                    Exit Sub
                End If
            End If
            Me.btnStart.Title = Lang.btnStop
            Me.btnAdd.Enabled = False
            Me.btnRemove.Enabled = False
            Me.stopped = False

            Dim thCon As New Threading.Thread(New Threading.ThreadStart(AddressOf Me.DoConvert))
            thCon.Start()
        Catch ex As Exception
            Tools.log(ex.ToString, True)
        End Try
    End Sub

    ''' <summary>
    ''' Handles each row in list order: check stopped, probe the container and first video and audio
    ''' track, convert if needed, then add the output to iTunes and set the row status. Example: a
    ''' file whose general format is not "MPEG-4" sets isMp4 False and is converted. An MPEG-4 with
    ''' AVC video and no audio track keeps isAAC True and goes to iTunes unchanged.
    ''' </summary>
    Private Sub DoConvert()
        Try

            With Me.ListviewConvert

                For Each lvi As ctl_itunes_item In .Items

                    If stopped Then
                        Exit For
                    End If

                    '转码
                    Dim isMp4 As Boolean = True
                    Dim isH246 As Boolean = True
                    Dim isAAC As Boolean = True
                    ' Any failure while probing marks all three checks False, so an unreadable
                    ' file goes down the conversion path instead of being passed to iTunes as-is.
                    Try
                        'Check convert
                        Dim mif As New MediaInfoWrapper.MediaInfo(lvi.InputFullName)
                        Select Case (mif.General(0).Format)
                            Case "MPEG-4"
                            Case Else
                                isMp4 = False
                        End Select
                        If isMp4 Then
                            If mif.VideoCount > 0 Then
                                Select Case (mif.Video(0).Format)
                                    Case "AVC"
                                    Case Else
                                        isH246 = False
                                End Select
                            End If
                            If mif.AudioCount > 0 Then
                                Select Case (mif.Audio(0).Format)
                                    Case "AAC"
                                    Case Else
                                        isAAC = False
                                End Select
                            End If
                        End If
                    Catch
                        isMp4 = False
                        isH246 = False
                        isAAC = False
                    End Try
                    If isMp4 AndAlso isH246 AndAlso isAAC Then
                        lvi.OutputFullName = lvi.InputFullName
                    Else
                        ' The output keeps the input's base name with an .mp4 extension in
                        ' Config.ConvertPath, so two inputs with the same base name in different
                        ' folders map to the same output path.
                        Dim convertFullName As String = IO.Path.Combine(Config.ConvertPath, IO.Path.GetFileNameWithoutExtension(lvi.InputFullName) & ".mp4")
                        lvi.OutputFullName = convertFullName

                        '进行转码操作
                        Me.vc = New iTunes.Converter(lvi)
                        ' isConverting becomes True here, only for a row that needs conversion,
                        ' not for rows passed through unchanged.
                        Me.isConverting = True
                        Me.vc.StartConverting()
                    End If

                    '转码完毕后导入iTunes库
                    If Transfer2iTunes(lvi) Then
                        lvi.Status = iTunesStatus.Complete
                        RefreshiTunesInfo()
                    Else
                        lvi.Status = iTunesStatus.Error
                    End If

                Next

            End With

            ' Reached both after the last row and after a stop; it restores the idle button states
            ' and sets Remove from the current selection.
            Me.isConverting = False
            Me.btnAdd.Enabled = True
            Me.btnStart.Enabled = True
            Me.btnStart.Title = Lang.btnStart
            If Me.ListviewConvert.SelectedItems.Count > 0 Then
                Me.btnRemove.Enabled = True
            Else
                Me.btnRemove.Enabled = False
            End If
        Catch ex As Exception
            Tools.log(ex.ToString, True)
        End Try
    End Sub

    ''' <summary>
    ''' Setting stopped takes effect at the next row, while vc.StopConverting acts on the conversion
    ''' in progress. Add is re-enabled only when the form itself is enabled.
    ''' </summary>
    Public Sub StopConverting()
        Try
            Me.stopped = True
            If Not IsNothing(Me.vc) Then
                Me.vc.StopConverting()
            End If
            Me.isConverting = False
            Me.btnAdd.Enabled = Me.Enabled
            Me.btnStart.Title = Lang.btnStart

        Catch ex As Exception
            Tools.log(ex.ToString, True)
        End Try
    End Sub

    ''' <summary>
    ''' Marks the row with the Converting status before the library call and returns that call's
    ''' result. On an exception it logs and falls off the end, and a VB Function then returns False,
    ''' so the row is marked Error.
    ''' </summary>
    Private Function Transfer2iTunes(ByVal item As ctl_itunes_item) As Boolean

        Try
            item.Status = iTunesStatus.Converting

            Return iTunes.TransferiTunes.AddFileToLibraryPlaylist(item.OutputFullName)

        Catch ex As Exception
            Tools.log(ex.ToString, True)
        End Try

    End Function

    ''' <summary>
    ''' One button toggles between start and stop, based on isConverting.
    ''' </summary>
    Private Sub btnStart_MyClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStart.MyClick
        Try
            If Not Me.isConverting Then
                StartConverting()
            Else
                StopConverting()
            End If
        Catch ex As Exception
            Tools.log(ex.ToString, True)
        End Try
    End Sub

    Private Sub btnCancel_MyClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.MyClick
        Me.Close()
    End Sub
#End Region

#Region "Refresh iTunes Info"
    ''' <summary>
    ''' Does nothing when no iTunes application object exists. Otherwise it fills the three labels
    ''' and lines up their left edges so the widest one ends 5 pixels inside CommMain1's right edge.
    ''' Example: Left 10, Width 600 and a widest label of 150 give 455.
    ''' </summary>
    Private Sub RefreshiTunesInfo()
        Try
            If Not IsNothing(iTunes.TransferiTunes.iTunesApp) Then
                With iTunes.TransferiTunes.iTunesApp
                    Me.lblVersion.Text = String.Format("{0}:  {1}", Lang.iTunesVersion, .Version)
                    Me.lblTrackCounts.Text = String.Format("{0}:  {1}", Lang.iTunesTracksCount, .LibraryPlaylist.Tracks.Count)
                    Me.lblDuration.Text = String.Format("{0}:  {1}", Lang.iTunesTracksDuration, .LibraryPlaylist.Time)

                    Dim maxSize As Integer = Math.Max(Math.Max(Me.lblVersion.Width, Me.lblTrackCounts.Width), Me.lblDuration.Width)
                    Dim newLeft As Integer = Me.CommMain1.Left + Me.CommMain1.Width - maxSize - 5
                    Me.lblVersion.Left = newLeft
                    Me.lblDuration.Left = newLeft
                    Me.lblTrackCounts.Left = newLeft
                End With
            End If

        Catch ex As Exception
            Tools.log(ex.ToString, True)
        End Try
    End Sub
#End Region

#Region "LVContextMenuStrip"
    ''' <summary>
    ''' While converting, Add, Remove and Clear are disabled and only Play and File Information
    ''' follow the selection. When idle, Remove, Play and File Information need a selection and
    ''' Clear needs at least one row.
    ''' </summary>
    Private Sub ContextMenuStrip_Convert_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip_Convert.Opening
        Try
            With Me.ListviewConvert
                If Me.isConverting Then
                    Me.AddFilesToolStripMenuItem.Enabled = False
                    Me.RemoveSelectedToolStripMenuItem.Enabled = False
                    Me.ClearToolStripMenuItem.Enabled = False

                    If .SelectedItems.Count > 0 Then
                        Me.PlayToolStripMenuItem.Enabled = True
                        Me.FileInformationToolStripMenuItem.Enabled = True
                    Else
                        Me.PlayToolStripMenuItem.Enabled = False
                        Me.FileInformationToolStripMenuItem.Enabled = False
                    End If
                Else

                    Me.AddFilesToolStripMenuItem.Enabled = True
                    If .SelectedItems.Count > 0 Then
                        Me.RemoveSelectedToolStripMenuItem.Enabled = True
                        Me.PlayToolStripMenuItem.Enabled = True
                        Me.FileInformationToolStripMenuItem.Enabled = True
                    Else
                        Me.RemoveSelectedToolStripMenuItem.Enabled = False
                        Me.PlayToolStripMenuItem.Enabled = False
                        Me.FileInformationToolStripMenuItem.Enabled = False
                    End If

                    If .Items.Count > 0 Then
                        Me.ClearToolStripMenuItem.Enabled = True

                    Else
                        Me.ClearToolStripMenuItem.Enabled = False

                    End If
                End If
            End With
        Catch ex As Exception
            Tools.log(ex.ToString, True)
        End Try
    End Sub

    Private Sub btnRemove_MyClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemove.MyClick, RemoveSelectedToolStripMenuItem.Click
        Remove()
    End Sub

    Private Sub ClearToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClearToolStripMenuItem.Click
        Clear()
    End Sub

    ''' <summary>
    ''' Shows details only for the first selected row's input file.
    ''' </summary>
    Private Sub FileInformationToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FileInformationToolStripMenuItem.Click
        Try
            With Me.ListviewConvert
                If .SelectedItems.Count > 0 Then
                    Dim lvi As ctl_itunes_item = CType(.SelectedItems(0), ctl_itunes_item)
                    Tools.ShowFileInformation(lvi.InputFullName)
                End If
            End With
        Catch ex As Exception
            Tools.log(ex.ToString, True)
        End Try
    End Sub

    ''' <summary>
    ''' Opens a non-modal player on the first selected row's original input, not its converted
    ''' output.
    ''' </summary>
    Private Sub PlayToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PlayToolStripMenuItem.Click
        Try
            With Me.ListviewConvert
                If .SelectedItems.Count = 0 Then
                    Exit Sub
                End If
                Dim selectItem As ctl_itunes_item = CType(.SelectedItems(0), ctl_itunes_item)
                Dim frm As New frmPlayer
                With frm
                    .Init(selectItem.InputFullName)
                    .Show()
                End With
            End With

        Catch ex As Exception
            Tools.log(ex.ToString, True)
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Opens the folder where converted .mp4 files are written.
    ''' </summary>
    Private Sub btnOpenFolder_MyClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpenFolder.MyClick
        Try
            Tools.OpenFolder(Config.ConvertPath)
        Catch ex As Exception
            Tools.log(ex.ToString, True)
        End Try
    End Sub

    ''' <summary>
    ''' The file name column is recomputed on every window resize because its width depends on the
    ''' list view's current size.
    ''' </summary>
    Private Sub Commform1_ResizeWindow() Handles Commform1.ResizeWindow
        Try
            'Adjust columnheaders
            AutoAjustColumeWidth()
        Catch ex As Exception
            Tools.log(ex.ToString, True)
        End Try
    End Sub

End Class
