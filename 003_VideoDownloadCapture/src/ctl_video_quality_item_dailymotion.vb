' A single clickable tile that shows one Dailymotion download quality and tracks whether it is
' chosen. Assigning VideoFormat fills the description, resolution label and icon. Assigning
' Selected switches the background colour, cursor and check picture, then raises SelectedChanged.
' Mouse handlers on the control and every child give hover feedback only while unselected, and a
' click can select the tile but never clear it.
Imports GarvoVia

Public Class ctl_video_quality_item_dailymotion

#Region "Events"
    ''' <summary>
    ''' Raised on every assignment to Selected, even when the value is unchanged, and always with e
    ''' set to Nothing.
    ''' </summary>
    Public Event SelectedChanged As SelectedChangedEventHandler
    Public Delegate Sub SelectedChangedEventHandler(sender As ctl_video_quality_item_dailymotion, e As EventArgs)
#End Region 'Events

#Region "&Variables"
    ''' <summary>
    ''' A field initializer does not run the property setter, so the labels and icon stay as
    ''' designed until VideoFormat is assigned.
    ''' </summary>
    Private _VideoFormat As DailymotionVideoFormat = DailymotionVideoFormat._720p
    Private _Selected As Boolean = False
#End Region '&Variables

#Region "Methods"
    Public Sub New()

        ' 此调用是设计器所必需的。
        InitializeComponent()

    End Sub

#Region "Properties"

    Public Property VideoFormat As DailymotionVideoFormat
        Get
            Return _VideoFormat
        End Get
        Set(value As DailymotionVideoFormat)
            _VideoFormat = value

            ' A value outside these five cases leaves the previous text and image in place, but
            ' Lang.Layout below still runs.
            Select Case _VideoFormat
                Case DailymotionVideoFormat._1080p
                    lblDesc.Text = Lang.downloadFormat_dyHD1080p
                    lblResolution.Text = "1080P"
                    picFormat.Image = My.Resources.video_quality_hd
                Case DailymotionVideoFormat._720p
                    lblDesc.Text = Lang.downloadFormat_dyHD720p
                    lblResolution.Text = "720P"
                    picFormat.Image = My.Resources.video_quality_hd
                Case DailymotionVideoFormat.HQ
                    lblDesc.Text = Lang.downloadFormat_dyHQ
                    lblResolution.Text = "480P"
                    picFormat.Image = My.Resources.video_quality_hq
                Case DailymotionVideoFormat.SD
                    lblDesc.Text = Lang.downloadFormat_dySD
                    lblResolution.Text = "380P"
                    picFormat.Image = My.Resources.video_quality_sd
                Case DailymotionVideoFormat.LD
                    lblDesc.Text = Lang.downloadFormat_dyLD
                    lblResolution.Text = "240P"
                    picFormat.Image = My.Resources.video_quality_ld
            End Select

            Lang.Layout(lblDesc, lblResolution, Nothing, Nothing, Nothing, Nothing)
        End Set
    End Property

    Public Property Selected As Boolean
        Get
            Return _Selected
        End Get
        Set(value As Boolean)
            _Selected = value
            picSelected.Visible = _Selected


            Me.SuspendLayout()
            If _Selected Then
                Me.Cursor = Cursors.Default
                ' The selected tile shows the default cursor, while unselected tiles show a hand
                ' to mark them clickable.
                Me.BackColor = Func.colorDownloadVideoFormat_Selected
            Else
                Me.Cursor = Cursors.Hand
                Me.BackColor = Func.colorDownloadVideoFormat_Normal
            End If
            Me.ResumeLayout()

            RaiseEvent SelectedChanged(Me, Nothing)
        End Set
    End Property

#End Region 'Properties

#Region "Events"
    ''' <summary>
    ''' The same handler is attached to every child, so pointing at a label or picture highlights
    ''' the whole tile.
    ''' </summary>
    Private Sub me_MouseEnter(sender As Object, e As EventArgs) Handles Me.MouseEnter, lblDesc.MouseEnter, lblResolution.MouseEnter, picSelected.MouseEnter, picFormat.MouseEnter
        If Not Selected Then
            Me.BackColor = Func.colorDownloadVideoFormat_MouseEnter
        End If
    End Sub

    Private Sub me_MouseLeave(sender As Object, e As EventArgs) Handles Me.MouseLeave, lblDesc.MouseLeave, lblResolution.MouseLeave, picSelected.MouseLeave, picSelected.MouseLeave, picFormat.MouseLeave
        If Not Selected Then
            Me.BackColor = Func.colorDownloadVideoFormat_Normal
        End If
    End Sub

    Private Sub me_Click(sender As Object, e As EventArgs) Handles Me.Click, lblDesc.Click, lblResolution.Click, picSelected.Click, picFormat.Click
        ' Clicking an already selected tile does nothing, so it raises no second SelectedChanged;
        ' clearing the selection has to go through the Selected property.
        If Not Selected Then
            Selected = True
        End If
    End Sub
#End Region 'Events

#End Region 'Methods

End Class
