' Shows one recording as a row in a panel list, with its title, a status icon, the duration and
' the media details, and lets the user select, rename, play, convert, edit, stop or delete it. The
' owner creates the row with the panel that holds it, the recording type and the output path, then
' drives it by setting RecStatus. Setting Completed reads the finished file with MediaInfo and
' fills the labels, and it may discard short audio. Most user actions leave as events for the
' owner to handle, but renaming and deleting the file happen here. Selection, hover colour and the
' inline rename box share state through isSelected and isShowedRename.
Imports System.IO
Imports System.ComponentModel
Imports MediaInfoWrapper

Public Class ctl_recording_item
    ''' <summary>
    ''' Backing field for Selected. The hover and leave handlers read it directly to decide whether
    ''' to change the back colour.
    ''' </summary>
    Dim isSelected As Boolean = False
    ''' <summary>
    ''' Backing field for RecStatus. The blink timer and the iTunes menu read it directly, while the
    ''' icon and timer changes happen only in the property setter.
    ''' </summary>
    Dim status As RecordingStatus = RecordingStatus.Stopped
    Public Event SelectedChanged(ByVal item As ctl_recording_item, ByVal selected As Boolean)
    Public Event Play(ByVal item As ctl_recording_item, ByVal FullName As String, ByVal MeidaType As RecordingType)
    Public Event StopRecording()
    Public Event Add2Convert(ByVal Files() As String)
    Public Event Delete(ByVal file As String)
    ''' <summary>
    ''' Raised after Resize has moved and sized the spectrum box, so a listener can draw into its
    ''' new bounds.
    ''' </summary>
    Public Event eventResize(ByVal sender As ctl_recording_item, ByVal SpectrumPicturebox As PictureBox)
    ''' <summary>
    ''' Hover tint, used only while the row is not selected. A selected row shows the
    ''' convert_item_selected background image instead.
    ''' </summary>
    Private BackgroundColor_Hover As System.Drawing.Color = Color.FromArgb(238, 245, 250)
    Private BackgroundColor_Normal As System.Drawing.Color = Color.White
    ''' <summary>
    ''' The container this row sits in. Remove and the short-audio filter take the row out of it and
    ''' refresh it.
    ''' </summary>
    Private _panel As Panel = Nothing
    Public Property FullName As String = ""
    ''' <summary>
    ''' Assigned only when RecStatus becomes Completed and the output file exists. Until then it
    ''' stays Nothing.
    ''' </summary>
    Public Property MI As MediaInfo = Nothing
    Public Property RecordingType As RecordingType = RecordingType.Video
    Public Property ASR As AudioSoundRecorder.AudioSoundRecorder = Nothing

    Public Sub New(ByVal AudioSoundRecorder As AudioSoundRecorder.AudioSoundRecorder, ByVal ContainPanel As Panel, ByVal Type As RecordingType, ByVal Full_Name As String)
        InitializeComponent()
        ' Docking to Top lets the rows added to the same panel stack vertically.
        Me.Dock = DockStyle.Top
        _panel = ContainPanel
        Me.RecordingType = Type
        ASR = AudioSoundRecorder

        ' Video rows hide the spectrum box and widen the title label to the width of the edit box.
        ' Audio rows keep the spectrum visible, and that visibility is what makes Resize lay it
        ' out.
        Select Case Me.RecordingType
            Case RecordingType.Video
                picType.Image = My.Resources.recording_type_video
                picSpectrum.Visible = False
                lblTitle.Width = txtTitle.Width
            Case RecordingType.Audio
                picType.Image = My.Resources.recording_type_audio
                picSpectrum.Visible = True
        End Select

        'output file
        FullName = Full_Name
        ' The label shows the name with its extension, while the rename box edits the name without
        ' it.
        Dim Title As String = System.IO.Path.GetFileName(FullName)
        lblTitle.Text = Title
    End Sub

    Public ReadOnly Property SpectrumPicturebox As PictureBox
        Get
            Return picSpectrum
        End Get
    End Property

    ''' <summary>
    ''' Only setting True raises SelectedChanged. Setting False just restores the plain background.
    ''' In both cases an open rename box is closed, and HideTxtTitle commits its text.
    ''' </summary>
    Public Property Selected As Boolean
        Get
            Return isSelected
        End Get
        Set(value As Boolean)
            isSelected = value

            If isSelected Then
                Me.BackgroundImage = My.Resources.convert_item_selected
                RaiseEvent SelectedChanged(Me, value)
            Else
                Me.BackgroundImage = Nothing
                Me.BackColor = BackgroundColor_Normal
            End If

            Me.HideTxtTitle()
        End Set
    End Property

    Public Property Title As String
        Get
            Return lblTitle.Text.Trim
        End Get
        Set(value As String)
            lblTitle.Text = value.Trim
        End Set
    End Property

    Public Property Duration As String
        Get
            Return lblDuration.Text.Trim
        End Get
        Set(value As String)
            lblDuration.Text = value.Trim
        End Set
    End Property

    Public Property FileSize As String
        Get
            Return lblInfo.Text.Trim
        End Get
        Set(value As String)
            lblInfo.Text = value.Trim
        End Set
    End Property

    ''' <summary>
    ''' Recording starts the blink timer and hides the delete button. Completed finalises the row
    ''' from the file on disk. Paused and Mute only swap the icon. Stopped has no case, so assigning
    ''' it changes nothing visible.
    ''' </summary>
    Public Property RecStatus As RecordingStatus
        Get
            Return status
        End Get
        Set(value As RecordingStatus)
            status = value

            Select Case status
                Case RecordingStatus.Recording
                    picStatus.Image = My.Resources.recording1
                    TimerRecording.Enabled = True

                    ' The visibility change goes through Invoke, so it runs on the thread that
                    ' owns the control's handle.
                    Me.Invoke(DoSomething, "hide_control", btnDelete)

                    lblTitle.Cursor = Cursors.Default

                Case RecordingStatus.Completed
                    Tools.log("Recording Completed => RecordingStatus.Completed", True)
                    ' If the output file is missing, the error branch below runs. The row then
                    ' shows a zero duration and a message in place of media details.
                    If File.Exists(FullName) Then
                        lblTitle.Width = txtTitle.Width
                        lblTitle.Cursor = Cursors.IBeam
                        picStatus.Image = My.Resources.recording_complete
                        TimerRecording.Enabled = False
                        Me.Invoke(DoSomething, "hide_control", picSpectrum)

                        ' MediaInfo is opened only here, after the file is known to exist. The
                        ' sections below read its first General, Video and Audio entries.
                        MI = New MediaInfoWrapper.MediaInfo(FullName)

                        'Filter
                        If Me.RecordingType = RecordingType.Audio Then
                            ' With the filter on, audio shorter than Recording_AudioFilterSeconds
                            ' is deleted and its row removed. PlayTime is compared in
                            ' milliseconds: a 3-second setting gives a 3000 threshold, so a 2500
                            ' ms recording is discarded. A non-numeric PlayTime counts as 0 and is
                            ' discarded whenever the threshold is positive.
                            If Config.Recording_AudioFilterEnable = True Then
                                Dim playTimeString As String = MI.General(0).PlayTime
                                If Not IsNumeric(playTimeString) Then
                                    playTimeString = 0
                                End If

                                If playTimeString < Config.Recording_AudioFilterSeconds * 1000 Then
                                    ' A failed delete is ignored, so the row is still removed even
                                    ' if the file stays on disk.
                                    Try
                                        If File.Exists(FullName) Then
                                            File.Delete(FullName)
                                        End If
                                    Catch ex As Exception

                                    End Try

                                    _panel.Controls.Remove(Me)
                                    _panel.Refresh()
                                    ' Leaving here skips the detail labels, the delete button and
                                    ' the SelectedChanged event, because the row has already been
                                    ' taken out of the panel.
                                    Exit Property
                                End If
                            End If
                        End If

                        'data
                        Dim General As String = ""
                        Dim Video As String = ""
                        Dim Audio As String = ""
                        Dim Details As String = ""

                        'General
                        With MI.General(0)
                            ' The duration label holds the play time followed by the size
                            ' formatted by Tools.FormatSizeFromByte.
                            General = String.Format("{0}, {1}", .PlayTimeString, Tools.FormatSizeFromByte(.FileSize, 2))
                            lblDuration.Text = General
                        End With


                        'Video
                        If Me.RecordingType = RecordingType.Video Then
                            ' Video details are built only for video recordings, from the first
                            ' video track: codec, bit rate and width x height.
                            If MI.VideoCount > 0 Then
                                With MI.Video(0)
                                    Dim c As String = .Codec
                                    Dim b As String = .BitRateString
                                    Dim d As String = .Width & "x" & MI.Video(0).Height
                                    Video = String.Format("{0}, {1}, {2}", c, b, d)
                                End With
                            End If
                        End If

                        'Audio
                        If MI.AudioCount > 0 Then
                            With MI.Audio(0)
                                Dim f As String = .Format
                                Dim g As String = .BitRateString
                                Dim psfr As String = .SamplingRateString
                                Audio = String.Format("{0}, {1}, {2}", f, g, psfr)
                            End With
                        End If

                        ' Joins the two parts with a comma only when both exist. For example,
                        ' Video "H264, 1 Mbps, 640x480" with an empty Audio leaves just the video
                        ' text, and when both are empty Details ends up empty.
                        Details = Video & ", " & Audio
                        If Audio = "" Then Details = Video
                        If Video = "" Then Details = Audio
                        lblInfo.Text = Details

                        ' Places the info label 10 pixels after the duration label so the two
                        ' don't overlap.
                        lblInfo.Left = lblDuration.Left + lblDuration.Width + 10
                        Me.Invoke(DoSomething, "show_control", btnDelete)

                        ' Raises SelectedChanged with the current selection, which may be False
                        ' here. The Selected setter, by contrast, raises it only for True.
                        RaiseEvent SelectedChanged(Me, Selected)

                    Else
                        Tools.log("Recording audio: Not Exists " & FullName, True)
                        picStatus.Image = My.Resources.recording_error
                        TimerRecording.Enabled = False
                        Me.Invoke(DoSomething, "hide_control", picSpectrum)
                        lblDuration.Text = "00:00:00"
                        lblInfo.Text = "Couldn't create output file, please select another output format."
                        lblInfo.Left = lblDuration.Left + lblDuration.Width + 10
                        Me.Invoke(DoSomething, "show_control", btnDelete)
                    End If

                Case RecordingStatus.Paused
                    picStatus.Image = My.Resources.recording_pause

                Case RecordingStatus.Mute
                    picStatus.Image = My.Resources.recording_mute

            End Select
        End Set
    End Property

    ''' <summary>
    ''' Swaps the title label for the edit box, prefilled with the name without its extension, and
    ''' flags a pending rename for HideTxtTitle to commit.
    ''' </summary>
    Private Sub ShowTxtTitle()
        lblTitle.Visible = False
        txtTitle.Text = Path.GetFileNameWithoutExtension(FullName)
        txtTitle.Visible = True
        txtTitle.Focus()

        isShowedRename = True
    End Sub
    ''' <summary>
    ''' True only while the edit box is open. It makes HideTxtTitle rename once, not on each later
    ''' call from Selected.
    ''' </summary>
    Dim isShowedRename As Boolean = False
    ''' <summary>
    ''' Called on Enter, on losing focus and whenever Selected is set, so whichever of these comes
    ''' first commits the rename.
    ''' </summary>
    Private Sub HideTxtTitle()

        If isShowedRename Then
            RenameTo(txtTitle.Text)
            isShowedRename = False
        End If

        lblTitle.Visible = True
        txtTitle.Visible = False

    End Sub

    ''' <summary>Renames the file to name (in the output folder, its extension kept); the title follows.</summary>
    Friend Sub RenameTo(ByVal name As String)
        'rename
        Dim NewFullName As String = System.IO.Path.Combine(Config.Recording_OutputFolder, name & System.IO.Path.GetExtension(FullName))

        ' An unchanged name skips File.Move. FullName and the label are updated only after the
        ' move succeeds, so on failure the message is shown and both keep the old name.
        If NewFullName <> FullName Then
            Try
                File.Move(FullName, NewFullName)
                lblTitle.Text = System.IO.Path.GetFileName(NewFullName)
                FullName = NewFullName
            Catch ex As Exception
                Tools.MsgBox.Show(ex.Message, MsgboxType.Critical, False)
            End Try

        End If
    End Sub

    Private Sub txtTitle_KeyDown(sender As Object, e As KeyEventArgs) Handles txtTitle.KeyDown
        ' Enter commits the rename; any other key just edits the text.
        If e.KeyCode = Keys.Enter Then
            Me.HideTxtTitle()
        End If
    End Sub

    Private Sub txtTitle_LostFocus(sender As Object, e As EventArgs) Handles txtTitle.LostFocus
        Me.HideTxtTitle()
    End Sub

    ''' <summary>
    ''' Only raises Add2Convert with a one-element array holding the current path. A listener does
    ''' the work, and an exception thrown by that listener is logged here.
    ''' </summary>
    Private Sub Convert()
        Try

            With _panel
                'recordings add to convert
                RaiseEvent Add2Convert(New String() {FullName})
            End With

        Catch ex As Exception
            Tools.log(ex.Message, True)
        End Try
    End Sub


    Private Sub Remove()
        ' The localized prompt has its [#FileName#] placeholder replaced with the file name,
        ' without the folder.
        Dim result As System.Windows.Forms.DialogResult = Tools.MsgBox.Show(Lang.commDeleteFileFromDisk.Replace("[#FileName#]", System.IO.Path.GetFileName(FullName)), MsgboxType.Query, False)
        If result = System.Windows.Forms.DialogResult.Yes Then
            Try
                ' Listeners hear about the delete before the file is removed. If either step
                ' fails, the error is shown and the row stays.
                RaiseEvent Delete(Me.FullName)
                If File.Exists(FullName) Then
                    File.Delete(FullName)
                End If
            Catch ex As Exception
                Tools.MsgBox.Show(ex.Message, MsgboxType.Critical, False)
                Exit Sub

            End Try

        End If

        _panel.Controls.Remove(Me)
        _panel.Refresh()
    End Sub


    ''' <summary>
    ''' Flips on each tick so the status icon alternates between two frames.
    ''' </summary>
    Dim Switch As Boolean = False
    Private Sub TimerRecording_Tick(sender As System.Object, e As System.EventArgs) Handles TimerRecording.Tick
        ' Ticks in any other status leave the icon alone. RecStatus turns the timer off on
        ' Completed.
        If status = RecordingStatus.Recording Then
            If Switch Then
                picStatus.Image = My.Resources.recording1
                Switch = False
            Else
                picStatus.Image = My.Resources.recording2
                Switch = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Every click first selects the row. Then the delete button runs Remove, and a title click on
    ''' a completed recording opens the rename box. A click on any other control gives it focus,
    ''' which takes focus from an open rename box and so commits it through LostFocus.
    ''' </summary>
    Private Sub myRecordingItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Click, lblTitle.Click, lblDuration.Click, lblInfo.Click, btnDelete.Click, picSpectrum.Click, picType.Click, picStatus.Click
        Try
            If Not isSelected Then
                Me.Selected = True
            End If

            If sender Is btnDelete Then
                Me.Remove()
            End If

            If sender Is lblTitle Then
                If Me.RecStatus = RecordingStatus.Completed Then
                    Me.ShowTxtTitle()
                End If
            Else
                DirectCast(sender, Control).Focus()
            End If

        Catch ex As Exception
            Tools.log(ex.ToString, True)
        End Try
    End Sub

    ''' <summary>
    ''' Opening the menu selects the row, applies the localized captions and then enables items by
    ''' status. Completed rows get play, remove, convert, iTunes and open folder. Other rows enable
    ''' stop and open folder and disable play, remove, convert and iTunes.
    ''' </summary>
    Private Sub ContextMenuStrip1_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cms.Opening
        Me.Selected = True

        StopRecordingToolStripMenuItem.Text = Lang.btnStopRecording
        RemoveToolStripMenuItem.Text = Lang.btnRemove
        PlayToolStripMenuItem.Text = Lang.btnPlay
        EditToolStripMenuItem.Text = Lang.commAudioEditor & "..."
        menuITunes.Text = Lang.btnAddToiTunes & "..."
        ConvertToolStripMenuItem.Text = Lang.btnAddToConvert
        OpenFolderToolStripMenuItem.Text = Lang.btnOpenFolder
        TrackInfoToolStripMenuItem.Text = Lang.btnEditTrackInfo & "..."
        FileInformationToolStripMenuItem.Text = Lang.menuFileInformation

        If Me.RecStatus = RecordingStatus.Completed Then
            StopRecordingToolStripMenuItem.Enabled = False
            RemoveToolStripMenuItem.Enabled = True
            PlayToolStripMenuItem.Enabled = True

            If Me.RecordingType = RecordingType.Audio Then
                EditToolStripMenuItem.Visible = True
                EditToolStripMenuItem.Enabled = True
                Dim file_ext = Path.GetExtension(FullName).Trim.ToLower
                ' Track info is enabled only for .mp3 or .wav. Other audio extensions disable it
                ' without setting Visible, so it keeps the visibility from an earlier opening.
                If file_ext = ".mp3" Or file_ext = ".wav" Then
                    TrackInfoToolStripMenuItem.Visible = True
                    TrackInfoToolStripMenuItem.Enabled = True
                Else
                    TrackInfoToolStripMenuItem.Enabled = False
                End If
            Else
                EditToolStripMenuItem.Visible = False
                TrackInfoToolStripMenuItem.Visible = False
            End If

            menuITunes.Enabled = True
            ConvertToolStripMenuItem.Enabled = True
            OpenFolderToolStripMenuItem.Enabled = True
        Else
            StopRecordingToolStripMenuItem.Enabled = True
            RemoveToolStripMenuItem.Enabled = False
            PlayToolStripMenuItem.Enabled = False
            ConvertToolStripMenuItem.Enabled = False
            menuITunes.Enabled = False

            If Me.RecordingType = RecordingType.Audio Then
                EditToolStripMenuItem.Visible = True
                EditToolStripMenuItem.Enabled = False
                TrackInfoToolStripMenuItem.Visible = True
                TrackInfoToolStripMenuItem.Enabled = False
            Else
                EditToolStripMenuItem.Visible = False
                TrackInfoToolStripMenuItem.Visible = False
            End If


            OpenFolderToolStripMenuItem.Enabled = True

        End If
    End Sub

    Private Sub StopRecordingToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StopRecordingToolStripMenuItem.Click
        ' Only raises StopRecording; the listener stops the recorder and is expected to set
        ' RecStatus afterward.
        RaiseEvent StopRecording()
    End Sub

    Private Sub RemoveToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RemoveToolStripMenuItem.Click
        Remove()
    End Sub

    Private Sub PlayToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PlayToolStripMenuItem.Click
        ' Passes the current path, which follows renames, together with the type so the listener
        ' can choose a player.
        RaiseEvent Play(Me, FullName, RecordingType)
    End Sub

    Private Sub EditToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditToolStripMenuItem.Click
        ' Opens the audio editor as a modal dialog on the current file.
        Dim frm As New frmEditAudio(FullName)
        frm.ShowDialog()
    End Sub

    Private Sub ConvertToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConvertToolStripMenuItem.Click
        Me.Convert()
    End Sub

    Private Sub OpenFolderToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenFolderToolStripMenuItem.Click
        Tools.OpenFolder(Config.Recording_OutputFolder)
    End Sub

    Private Sub TrackInfoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TrackInfoToolStripMenuItem.Click
        ' Status and file existence are checked again at click time; a missing file makes the
        ' click do nothing.
        If RecStatus = RecordingStatus.Completed Then
            If File.Exists(FullName) Then
                Dim frm As New frmEditTrackInfo(FullName)
                frm.ShowDialog()
            End If
        End If


    End Sub

    Private Sub menuITunes_Click(sender As System.Object, e As System.EventArgs) Handles menuITunes.Click
        Try
            ' Runs only for completed recordings. It shows the iTunes form owned by the main form,
            ' hands it this file, calls ActiveMe on the main form and then restores the default
            ' cursor.
            If status = RecordingStatus.Completed Then
                frmMain.Cursor = Cursors.WaitCursor
                With frmiTunes
                    .Owner = frmMain
                    .Show()
                End With
                frmiTunes.AddFiles(Me.FullName)
                frmMain.ActiveMe()
                frmMain.Cursor = Cursors.Default
            End If
        Catch ex As Exception
            Tools.log(ex.ToString, True)
        End Try
    End Sub

    ''' <summary>
    ''' The hover tint applies only to unselected rows so it doesn't replace the selection
    ''' background. The delete button also switches to its hover image.
    ''' </summary>
    Private Sub ctl_convert_item_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.MouseEnter, picType.MouseEnter, picStatus.MouseEnter, lblTitle.MouseEnter, lblDuration.MouseEnter, lblInfo.MouseEnter, btnDelete.MouseEnter, picSpectrum.MouseEnter

        If Not Me.Selected Then
            Me.BackColor = BackgroundColor_Hover
        End If

        If sender Is btnDelete Then
            btnDelete.Image = My.Resources.delete_hover
        End If
    End Sub

    Private Sub ctl_convert_item_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown, lblTitle.MouseDown, lblDuration.MouseDown, lblInfo.MouseDown, btnDelete.MouseDown, picSpectrum.MouseDown, picType.MouseDown, picStatus.MouseDown
        Try
            ' A right-click selects the row before its context menu opens. Opening also selects
            ' it, so both paths agree.
            If e.Button = Windows.Forms.MouseButtons.Right Then
                Me.Selected = True
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ctl_convert_item_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.MouseLeave, lblTitle.MouseLeave, lblDuration.MouseLeave, lblInfo.MouseLeave, btnDelete.MouseLeave, picSpectrum.MouseLeave, picType.MouseLeave, picStatus.MouseLeave

        If Not Me.Selected Then
            Me.BackColor = BackgroundColor_Normal
        End If

        If sender Is btnDelete Then
            btnDelete.Image = My.Resources.delete_normal
        End If
    End Sub

    ''' <summary>
    ''' Makes child controls transparent so the row's hover colour and selection image show through
    ''' them. The bottom line and the edit box keep their own colours.
    ''' </summary>
    Private Sub ctl_recording_item_Load(sender As Object, e As System.EventArgs) Handles Me.Load
        For Each c As Control In Me.Controls
            If c.Name <> "picBottomLine" And c.Name <> "txtTitle" Then
                c.BackColor = Color.Transparent
            End If
        Next
    End Sub

    Private Sub FileInformationToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles FileInformationToolStripMenuItem.Click
        ' Shows information for the file at its current path, including after a rename.
        Tools.ShowFileInformation(FullName)
    End Sub

    Private Sub ctl_recording_item_Resize(sender As Object, e As System.EventArgs) Handles Me.Resize
        ' Only rows with a visible spectrum box lay it out. The box starts 10 px after the title
        ' and runs to 10 px from the right edge, is capped at 400 px and then right-aligned. For
        ' example, width 800 with the title ending at 200 gives 580, which is capped to 400 at
        ' left 390. Width 500 gives 280 at left 210.
        If picSpectrum.Visible Then
            Dim pintPosLeft As Int32 = lblTitle.Right + 10
            Dim pintWidth As Int32 = Me.Width - pintPosLeft - 10

            If Not (pintWidth < 400) Then
                pintWidth = 400
                pintPosLeft = Me.Width - pintWidth - 10
            End If

            Me.picSpectrum.Left = pintPosLeft
            Me.picSpectrum.Width = pintWidth

            RaiseEvent eventResize(Me, picSpectrum)
        End If
    End Sub

    ''' <summary>
    ''' Used with Invoke to show or hide a control on the UI thread. Unknown action names do
    ''' nothing, and errors from the cast are swallowed.
    ''' </summary>
    Private Delegate Sub delegateDoSomething(ActionType As String, Args As Object)
    Dim DoSomething As New delegateDoSomething(AddressOf Do_Something)
    Private Sub Do_Something(ActionType As String, Args As Object)
        Try
            Select Case ActionType
                Case "show_control"
                    DirectCast(Args, Control).Visible = True

                Case "hide_control"
                    DirectCast(Args, Control).Visible = False
            End Select
        Catch ex As Exception

        End Try
    End Sub
End Class
