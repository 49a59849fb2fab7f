''' <summary>
''' Asks for the video quality of one website: the quality tiles of that site, one of them
''' selected, written to Config on OK. Ticking "don't show again" turns Config.VideoFormatConfirm
''' off, so later downloads take the saved quality without asking. Youku and Vevo have no tiles;
''' their formats are offered as plain choices.
''' </summary>
Public Class frmDownloadFormat
    Inherits System.Windows.Forms.Form

    Private _website As VideoFormatWebsites
    Private Commform1 As New commform
    Private CommMain1 As New commMain
    Private picLogo As New PictureBox
    Private panelTiles As New FlowLayoutPanel
    Friend chkDontShow As New CheckBox
    Friend WithEvents btnOK As New UC_Button
    Friend WithEvents btnCancel As New UC_Button

    Public Sub New(ByVal website As VideoFormatWebsites)
        _website = website
        Me.Text = App.Name
        Me.Icon = My.Resources.logo
        Me.FormBorderStyle = FormBorderStyle.None
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.BackColor = Color.FromArgb(195, 227, 239)
        Me.Font = New Font("Tahoma", 8.25!)
        With panelTiles
            .FlowDirection = FlowDirection.TopDown
            .WrapContents = False
            .AutoSize = True
            .BackColor = Color.White
            .Location = New Point(20, 80)
        End With
        Select Case website
            Case VideoFormatWebsites.YouTube
                picLogo.Image = My.Resources.youtube_logo
                For Each f In New GarvoVia.YouTubeVideoFormat() {GarvoVia.YouTubeVideoFormat.y_MP4, GarvoVia.YouTubeVideoFormat.y_M4A, GarvoVia.YouTubeVideoFormat.y_WebM, GarvoVia.YouTubeVideoFormat.y_FLV, GarvoVia.YouTubeVideoFormat.y_3GP, GarvoVia.YouTubeVideoFormat.y_3D, GarvoVia.YouTubeVideoFormat.y_4K}
                    Dim tile As New ctl_video_quality_item_youtube
                    tile.VideoFormat = f
                    AddTile(tile, f = Config.YouTubeVideoFormat)
                    If f = Config.YouTubeVideoFormat Then tile.VideoResolution = YouTubeResolution(f)
                    AddHandler tile.SelectedChanged, AddressOf Tile_SelectedChanged
                Next
            Case VideoFormatWebsites.Dailymotion
                picLogo.Image = My.Resources.dailymotion_logo
                For Each f In New GarvoVia.DailymotionVideoFormat() {GarvoVia.DailymotionVideoFormat._1080p, GarvoVia.DailymotionVideoFormat._720p, GarvoVia.DailymotionVideoFormat.HQ, GarvoVia.DailymotionVideoFormat.SD, GarvoVia.DailymotionVideoFormat.LD}
                    Dim tile As New ctl_video_quality_item_dailymotion
                    tile.VideoFormat = f
                    AddTile(tile, f = Config.DailymotionVideoFormat)
                    AddHandler tile.SelectedChanged, AddressOf Tile_SelectedChanged
                Next
            Case VideoFormatWebsites.Vimeo
                picLogo.Image = My.Resources.vimeo_logo
                For Each f In New GarvoVia.VimeoVideoFormat() {GarvoVia.VimeoVideoFormat.HD720p, GarvoVia.VimeoVideoFormat.SD640360, GarvoVia.VimeoVideoFormat.LD}
                    Dim tile As New ctl_video_quality_item_vimeo
                    tile.VideoFormat = f
                    AddTile(tile, f = Config.VimeoVideoFormat)
                    AddHandler tile.SelectedChanged, AddressOf Tile_SelectedChanged
                Next
            Case VideoFormatWebsites.Youku
                picLogo.Image = My.Resources.youku_logo
                For Each f As GarvoVia.YoukuVideoFromat In New GarvoVia.YoukuVideoFromat() {GarvoVia.YoukuVideoFromat.videoHD, GarvoVia.YoukuVideoFromat.videoSD, GarvoVia.YoukuVideoFromat.videoLD, GarvoVia.YoukuVideoFromat.videoMP4, GarvoVia.YoukuVideoFromat.videoFLV}
                    AddChoice(f.ToString.Substring(5), f, f = Config.YoukuVideoFormat)
                Next
            Case VideoFormatWebsites.Vevo
                picLogo.Image = My.Resources.vevo_logo
                For Each f As GarvoVia.VevoVideoFromat In New GarvoVia.VevoVideoFromat() {GarvoVia.VevoVideoFromat.videoHD, GarvoVia.VevoVideoFromat.videoSD, GarvoVia.VevoVideoFromat.videoLD, GarvoVia.VevoVideoFromat.videoMOBILE}
                    AddChoice(f.ToString.Substring(5), f, f = Config.VevoVideoFormat)
                Next
        End Select
        picLogo.SizeMode = PictureBoxSizeMode.AutoSize
        picLogo.Location = New Point(20, 40)
        panelTiles.PerformLayout()
        Dim width As Integer = Math.Max(panelTiles.PreferredSize.Width, 400) + 40
        Dim bottom As Integer = panelTiles.Top + panelTiles.PreferredSize.Height
        Me.ClientSize = New Size(width, bottom + 56)
        CommMain1.Bounds = New Rectangle(12, 30, width - 24, bottom - 20)
        chkDontShow.Text = Lang.commDontShowAgain
        chkDontShow.AutoSize = True
        chkDontShow.BackColor = Color.Transparent
        chkDontShow.Checked = Not Config.VideoFormatConfirm
        chkDontShow.Location = New Point(14, bottom + 24)
        btnOK.Title = Lang.btnOK
        btnCancel.Title = Lang.btnCancel
        btnCancel.Location = New Point(width - 12 - btnCancel.Width, bottom + 20)
        btnOK.Location = New Point(btnCancel.Left - 6 - btnOK.Width, bottom + 20)
        Commform1.Form = Me
        Commform1.Dock = DockStyle.Fill
        Commform1.ShowMaxButton = False
        Commform1.ShowMinButton = False
        Commform1.ShowHelpButton = False
        Commform1.ShowResizeButton = False
        Commform1.Title = Me.Text
        Me.Controls.AddRange(New Control() {btnOK, btnCancel, chkDontShow, panelTiles, picLogo, CommMain1, Commform1})
        Me.CancelButton = btnCancel
    End Sub

    Private Sub AddTile(ByVal tile As Control, ByVal selected As Boolean)
        tile.Margin = New Padding(0)
        panelTiles.Controls.Add(tile)
        CallByName(tile, "Selected", CallType.Let, selected)
    End Sub

    Private Sub AddChoice(ByVal text As String, ByVal format As Object, ByVal selected As Boolean)
        Dim rb As New RadioButton
        rb.Text = text
        rb.Tag = format
        rb.Checked = selected
        rb.Width = 400
        panelTiles.Controls.Add(rb)
    End Sub

    Private Function YouTubeResolution(ByVal f As GarvoVia.YouTubeVideoFormat) As String
        Select Case f
            Case GarvoVia.YouTubeVideoFormat.MP4HD : Return Config.YouTubeHDResolution
            Case GarvoVia.YouTubeVideoFormat.WEBM : Return Config.YouTubeWEBMResolution
            Case GarvoVia.YouTubeVideoFormat.FLV : Return Config.YouTubeFLVResolution
            Case GarvoVia.YouTubeVideoFormat._3GP : Return Config.YouTube3GPResolution
            Case GarvoVia.YouTubeVideoFormat._3D : Return Config.YouTube3DResolution
        End Select
        Return ""
    End Function

    ''' <summary>
    ''' Keeps one tile selected: selecting a tile clears the others.
    ''' </summary>
    Private Sub Tile_SelectedChanged(ByVal sender As Object, ByVal e As EventArgs)
        If Not CBool(CallByName(sender, "Selected", CallType.Get)) Then Exit Sub
        For Each c As Control In panelTiles.Controls
            If c IsNot sender AndAlso CBool(CallByName(c, "Selected", CallType.Get)) Then CallByName(c, "Selected", CallType.Let, False)
        Next
    End Sub

    Private Sub btnOK_MyClick(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.MyClick
        For Each c As Control In panelTiles.Controls
            If TypeOf c Is RadioButton Then
                If CType(c, RadioButton).Checked Then
                    If _website = VideoFormatWebsites.Youku Then Config.YoukuVideoFormat = CType(c.Tag, GarvoVia.YoukuVideoFromat) Else Config.VevoVideoFormat = CType(c.Tag, GarvoVia.VevoVideoFromat)
                End If
            ElseIf CBool(CallByName(c, "Selected", CallType.Get)) Then
                Select Case _website
                    Case VideoFormatWebsites.YouTube
                        Dim tile = CType(c, ctl_video_quality_item_youtube)
                        Config.YouTubeVideoFormat = tile.VideoFormat
                        Select Case tile.VideoFormat
                            Case GarvoVia.YouTubeVideoFormat.MP4HD : Config.YouTubeHDResolution = tile.VideoResolution
                            Case GarvoVia.YouTubeVideoFormat.WEBM : Config.YouTubeWEBMResolution = tile.VideoResolution
                            Case GarvoVia.YouTubeVideoFormat.FLV : Config.YouTubeFLVResolution = tile.VideoResolution
                            Case GarvoVia.YouTubeVideoFormat._3GP : Config.YouTube3GPResolution = tile.VideoResolution
                            Case GarvoVia.YouTubeVideoFormat._3D : Config.YouTube3DResolution = tile.VideoResolution
                        End Select
                    Case VideoFormatWebsites.Dailymotion
                        Config.DailymotionVideoFormat = CType(c, ctl_video_quality_item_dailymotion).VideoFormat
                    Case VideoFormatWebsites.Vimeo
                        Config.VimeoVideoFormat = CType(c, ctl_video_quality_item_vimeo).VideoFormat
                End Select
            End If
        Next
        Config.VideoFormatConfirm = Not chkDontShow.Checked
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub btnCancel_MyClick(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.MyClick
        Me.DialogResult = DialogResult.Cancel
    End Sub
End Class
