' Builds a selectable row for one video format, showing an icon, a description and a row of radio
' buttons for that format's resolutions. Setting VideoFormat swaps the icon and text, then tears
' down and rebuilds the radio buttons from the fixed resolution arrays. Setting VideoResolution
' checks the matching button, or the first one when nothing matches. Setting Selected recolours
' the row and its children and raises SelectedChanged. Clicks and hover on the row or any child
' feed back into Selected and the hover colour.
Imports GarvoVia

Public Class ctl_video_quality_item_youtube
#Region " EVENTS & VARIABLES "
    ''' <summary>
    ''' Raised on every assignment to Selected, even when the value does not change, with Nothing
    ''' passed as the event arguments.
    ''' </summary>
    Public Event SelectedChanged(ByVal sender As ctl_video_quality_item_youtube, ByVal e As EventArgs)
    Private videoResolution4K() As String = {"4K"}
    Private videoResolutionHD() As String = {"1080P", "720P", "60 FPS"}
    Private videoResolutionWEBM() As String = {"1080P", "720P", "480P", "360P"}
    Private videoResolutionFLV() As String = {"480P", "360P", "270P", "240P"}
    Private videoResolution3GP() As String = {"240P", "144P"}
    Private videoResolution3D() As String = {"720P", "520P", "360P", "240P"}
#End Region

#Region " Functions "
    ''' <summary>
    ''' Puts item2 flush against the left edge of item1. For example, item1.Left = 300 and
    ''' item2.Width = 50 give item2.Left = 250.
    ''' </summary>
    Private Sub AlignRight(ByVal item1 As Control, ByVal item2 As Control)
        item2.Left = item1.Left - item2.Width
    End Sub

    ''' <summary>
    ''' Finds a resolution button by the index suffix that addCheckBox put in its name, returning
    ''' Nothing when no control has that name.
    ''' </summary>
    Private Function getCheckboxByID(ByVal id As Integer) As RadioButton
        Dim name As String = "RadioButton" & id
        For Each item As Control In Me.Controls
            If item.Name = name Then
                Return item
            End If
        Next

        Return Nothing
    End Function

    Private Sub VideoreSolution_CheckedChanged(ByVal sender As RadioButton, ByVal e As EventArgs)
        If sender.Checked Then
            For Each item As Control In Me.Controls
                If item.Name.Contains("ctl_checkbox") AndAlso Not item Is sender Then
                    CType(item, RadioButton).Checked = False
                End If
            Next

            Me.VideoResolution = sender.Text
        End If
    End Sub

    ''' <summary>
    ''' Adds one radio button per resolution, named RadioButton0, RadioButton1 and so on. It then
    ''' chains them leftwards from picSelected so their left-to-right order matches the array order.
    ''' </summary>
    Private Sub addCheckBox(ByVal resolutions() As String)
        Me.SuspendLayout()
        For i As Integer = 0 To resolutions.Length - 1
            Dim ctl_checkbox As New RadioButton
            With ctl_checkbox
                .Text = resolutions(i)
                .Name = "RadioButton" & i
                .AutoSize = True
                .AutoEllipsis = True
                ' A temporary Graphics is created and disposed for each button just to measure a
                ' string.
                Dim g As Graphics = Me.CreateGraphics()
                Dim x As SizeF = g.MeasureString(.Name, Me.Font)
                g.Dispose()
                .Anchor = AnchorStyles.Right
                ' "/" yields a Double that is rounded on assignment. A height of 41 with a button
                ' of 20 gives 10.5, which rounds to 10.
                .Top = (Me.Height - .Height) / 2
                .Width = x.Width - 10
                ' The Click, MouseEnter and MouseLeave handlers are shared with the row, so
                ' clicking a resolution also selects the row and hovering keeps the highlight.
                AddHandler .CheckedChanged, AddressOf VideoreSolution_CheckedChanged
                AddHandler .MouseEnter, AddressOf me_MouseEnter
                AddHandler .MouseLeave, AddressOf me_MouseLeave
                AddHandler .Click, AddressOf me_Click
            End With
            Me.Controls.Add(ctl_checkbox)
        Next

        ' The last button sits against picSelected, and the loop below places each earlier button
        ' against its successor. With three buttons the order is 2 against picSelected, then 1
        ' against 2, then 0 against 1.
        Me.AlignRight(Me.picSelected, Me.getCheckboxByID(resolutions.Length - 1))
        For i As Integer = resolutions.Length - 1 To 1 Step -1
            Me.AlignRight(Me.getCheckboxByID(i), Me.getCheckboxByID(i - 1))
        Next
        Me.ResumeLayout()
    End Sub

    ''' <summary>
    ''' Rebuilds the resolution buttons for a format, inside SuspendLayout/ResumeLayout so the
    ''' removals and additions lay out once.
    ''' </summary>
    Private Sub AddVieoResolutionOptions(ByVal format As YouTubeVideoFormat)
        Me.SuspendLayout()
        ' Walking backwards keeps RemoveAt from shifting controls that are still to be visited.
        ' Each removed button is disposed, not just detached.
        For i As Integer = Me.Controls.Count - 1 To 0 Step -1
            If Me.Controls(i).Name.Contains("RadioButton") Then
                Dim removed As Control = Me.Controls(i)
                Me.Controls.RemoveAt(i)
                removed.Dispose()
            End If
        Next

        Select Case format
            Case YouTubeVideoFormat.y_MP4
                addCheckBox(videoResolutionHD)
            ' y_M4A and y_4K add no buttons, leaving the row with only its icon and description.
            Case YouTubeVideoFormat.y_M4A

            Case YouTubeVideoFormat.y_WebM
                addCheckBox(videoResolutionWEBM)
            Case YouTubeVideoFormat.y_FLV
                addCheckBox(videoResolutionFLV)
            Case YouTubeVideoFormat.y_3GP
                addCheckBox(videoResolution3GP)
            Case YouTubeVideoFormat.y_3D
                addCheckBox(videoResolution3D)
            Case YouTubeVideoFormat.y_4K

        End Select

        Me.lblFormatDesc.Top = (Me.Height - Me.lblFormatDesc.Height) / 2

        Me.ResumeLayout()
    End Sub

#End Region

#Region " VideoFormat & Selected "
    Dim _VideoResolution As String = ""
    ''' <summary>
    ''' Setting the value stores it even when no button matches, so the field and the checked button
    ''' can differ.
    ''' </summary>
    Public Property VideoResolution() As String
        Get
            Return Me._VideoResolution
        End Get
        Set(ByVal value As String)
            Me._VideoResolution = value

            Dim hasreso As Boolean = False
            If _VideoResolution <> "" Then
                For Each item As Control In Me.Controls
                    If item.Name.Contains("RadioButton") AndAlso CType(item, RadioButton).Text = _VideoResolution Then
                        CType(item, RadioButton).Checked = True
                        hasreso = True
                    End If
                Next
            End If
            ' Falls back to checking RadioButton0, but only when at least one resolution button
            ' exists. With an empty string or an unknown resolution, the first option ends up
            ' checked.
            If Not hasreso Then
                For Each item As Control In Me.Controls
                    If item.Name.Contains("RadioButton") Then
                        Me.getCheckboxByID(0).Checked = True
                        Exit For
                    End If
                Next
            End If

        End Set
    End Property

    ''' <summary>
    ''' Defaults to y_M4A, but the icon, text and buttons only follow once the setter runs.
    ''' </summary>
    Dim _VideoFormat As YouTubeVideoFormat = YouTubeVideoFormat.y_M4A
    Public Property VideoFormat() As YouTubeVideoFormat
        Get
            Return _VideoFormat
        End Get
        Set(ByVal value As YouTubeVideoFormat)
            ' Each assignment rebuilds the buttons, so any checked state is lost. The stored
            ' _VideoResolution is not reapplied here.
            _VideoFormat = value

            With Me.picFormat
                Select Case _VideoFormat
                    Case YouTubeVideoFormat.y_MP4
                        .Image = My.Resources.video_quality_hd
                        Me.lblFormatDesc.Text = Lang.downloadFormat_ytHD
                    Case YouTubeVideoFormat.y_M4A
                        .Image = My.Resources.video_quality_mp4
                        Me.lblFormatDesc.Text = Lang.downloadFormat_ytMP4
                    Case YouTubeVideoFormat.y_WebM
                        .Image = My.Resources.video_quality_webm
                        Me.lblFormatDesc.Text = Lang.downloadFormat_ytWebM
                    Case YouTubeVideoFormat.y_FLV
                        .Image = My.Resources.video_quality_flv
                        Me.lblFormatDesc.Text = Lang.downloadFormat_ytFLV
                    Case YouTubeVideoFormat.y_3GP
                        .Image = My.Resources.video_quality_3gp
                        Me.lblFormatDesc.Text = Lang.downloadFormat_yt3GP
                    Case YouTubeVideoFormat.y_3D
                        .Image = My.Resources.video_quality_3d
                        Me.lblFormatDesc.Text = Lang.downloadFormat_yt3D
                    Case YouTubeVideoFormat.y_4K
                        .Image = My.Resources.video_quality_4k
                        Me.lblFormatDesc.Text = Lang.downloadFormat_yt4K
                End Select
            End With

            Me.AddVieoResolutionOptions(_VideoFormat)
        End Set
    End Property

    Dim _Selected As Boolean = False
    Public Property Selected() As Boolean
        Get
            Return _Selected
        End Get
        Set(ByVal value As Boolean)
            _Selected = value

            Me.picSelected.Visible = _Selected

            Me.SuspendLayout()
            If _Selected Then
                Me.Cursor = Cursors.Default
                Me.BackColor = colorDownloadVideoFormat_Selected
            Else
                Me.Cursor = Cursors.Hand
                Me.BackColor = colorDownloadVideoFormat_Normal
            End If

            ' Children are recoloured so the row reads as one block in either state.
            For Each item As Control In Me.Controls
                item.BackColor = Me.BackColor
            Next

            ' Assigning the empty value back to itself runs the setter's fallback, which checks
            ' the first resolution button when one exists.
            If Me.VideoResolution = "" Then
                Me.VideoResolution = Me.VideoResolution
            End If
            Me.ResumeLayout()

            RaiseEvent SelectedChanged(Me, Nothing)
        End Set
    End Property
#End Region

#Region " Functions "

    ''' <summary>
    ''' Hover colouring applies only while the row is unselected, so it never overrides the selected
    ''' colour.
    ''' </summary>
    Private Sub me_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles picFormat.MouseEnter, lblFormatDesc.MouseEnter, picSelected.MouseEnter, Me.MouseEnter
        If Me.Selected Then Exit Sub

        Me.BackColor = colorDownloadVideoFormat_MouseEnter
        For Each item As Control In Me.Controls
            item.BackColor = Me.BackColor
        Next
    End Sub

    Private Sub me_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles picFormat.MouseLeave, lblFormatDesc.MouseLeave, picSelected.MouseLeave, Me.MouseLeave
        If Me.Selected Then Exit Sub

        Me.BackColor = colorDownloadVideoFormat_Normal
        For Each item As Control In Me.Controls
            item.BackColor = Me.BackColor
        Next
    End Sub

    ''' <summary>
    ''' Clicking only ever sets Selected to True; nothing in this control clears it, so deselection
    ''' has to come from outside.
    ''' </summary>
    Private Sub me_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles picFormat.Click, lblFormatDesc.Click, picSelected.Click, Me.Click
        If Me.Selected Then Exit Sub

        Me.Selected = True
    End Sub

#End Region


End Class
