' A selectable tile for one Vimeo download quality. Setting VideoFormat picks the localized label
' and icon, and setting Selected toggles the check image, background and cursor, then raises
' SelectedChanged. Hover coloring applies only while unselected, and a click can select the tile
' but never deselect it, so clearing the selection is left to code that sets Selected to False.
Imports GarvoVia

Public Class ctl_video_quality_item_vimeo
    Public Event SelectedChanged(sender As ctl_video_quality_item_vimeo, e As EventArgs)

    Private _VideoFormat As VimeoVideoFormat = 0
    Public Property VideoFormat() As VimeoVideoFormat
        Get
            Return _VideoFormat
        End Get
        Set(ByVal value As VimeoVideoFormat)
            _VideoFormat = value

            ' A format outside these three cases is stored, but the previous label and image stay
            ' in place.
            Select Case _VideoFormat
                Case VimeoVideoFormat.HD720p
                    Me.lblDesc.Text = Lang.downloadFormat_dyHD720p
                    picFormat.Image = My.Resources.video_quality_hd
                Case VimeoVideoFormat.SD640360
                    Me.lblDesc.Text = Lang.downloadFormat_dySD
                    picFormat.Image = My.Resources.video_quality_sd
                Case VimeoVideoFormat.LD
                    Me.lblDesc.Text = Lang.downloadFormat_dyLD
                    picFormat.Image = My.Resources.video_quality_ld
            End Select
        End Set
    End Property

    Private _Selected As Boolean = False
    Public Property Selected() As Boolean
        Get
            Return _Selected
        End Get
        Set(ByVal value As Boolean)
            _Selected = value

            picSelected.Visible = _Selected

            Me.SuspendLayout()
            If _Selected Then
                Me.Cursor = Cursors.Default
                Me.BackColor = colorDownloadVideoFormat_Selected
            Else
                Me.Cursor = Cursors.Hand
                Me.BackColor = colorDownloadVideoFormat_Normal
            End If
            Me.ResumeLayout()

            ' Raised on every set, even when the value is unchanged, and passes Nothing as the
            ' EventArgs.
            RaiseEvent SelectedChanged(Me, Nothing)
        End Set
    End Property

    ''' <summary>
    ''' The child controls cover the tile, so their events are routed here too; otherwise pointing
    ''' at the label or icon would not change the color.
    ''' </summary>
    Private Sub me_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.MouseEnter, lblDesc.MouseEnter, picSelected.MouseEnter, picFormat.MouseEnter
        If Not Selected Then
            Me.BackColor = colorDownloadVideoFormat_MouseEnter
        End If
    End Sub

    Private Sub me_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.MouseLeave, lblDesc.MouseLeave, picSelected.MouseLeave, picSelected.MouseLeave, picFormat.MouseLeave
        If Not Selected Then
            Me.BackColor = colorDownloadVideoFormat_Normal
        End If
    End Sub

    Private Sub me_Click(sender As Object, e As EventArgs) Handles Me.Click, lblDesc.Click, picSelected.Click, picFormat.Click
        ' Clicking a tile that is already selected does nothing, so a click never raises a repeat
        ' SelectedChanged.
        If Not Selected Then
            Selected = True
        End If
    End Sub

End Class
