''' <summary>
''' Plays one file through VDC.Mplayer, drawn into panelVideo, with pause, seek and volume.
''' </summary>
Public Class frmPlayer
    Private player As VDC.Mplayer = Nothing

    ''' <summary>
    ''' Prepares the player for the file; playing starts when the window is shown.
    ''' </summary>
    Public Sub Init(ByVal fileName As String)
        Try
            Dim mif As New MediaInfoWrapper.MediaInfo(fileName)
            Me.Text = IO.Path.GetFileName(fileName)
            ' The seek bar counts whole seconds of the file.
            Me.tbSeek.Maximum = Math.Max(1, CInt(Val(mif.General(0).PlayTime) / 1000))
            Me.player = New VDC.Mplayer(Me.panelVideo.Handle)
            Me.player.MediaType = Tools.CheckMediaFileType(mif)
            Me.player.CreatMplayerArguments(mif, Me.tbVolume.Value)
        Catch ex As Exception
            Tools.log(ex.ToString, True)
        End Try
    End Sub

    Private Sub frmPlayer_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        Try
            Me.Icon = My.Resources.logo
            Me.btnPause.Title = Lang.btnPause
            If Me.player IsNot Nothing Then
                Me.player.Play()
                Me.timerPosition.Start()
            End If
        Catch ex As Exception
            Tools.log(ex.ToString, True)
        End Try
    End Sub

    Private Sub btnPause_MyClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPause.MyClick
        If Me.player Is Nothing Then Exit Sub
        Me.player.Pause()
        Me.btnPause.Title = If(Me.player.PlayStatus = VDC.Mplayer.MediaStatus.Paused, Lang.btnPlay, Lang.btnPause)
    End Sub

    Private Sub tbSeek_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbSeek.Scroll
        If Me.player Is Nothing Then Exit Sub
        Me.player.SetSeek(Me.tbSeek.Value, Me.tbSeek.Maximum)
        Me.btnPause.Title = Lang.btnPause
    End Sub

    Private Sub tbVolume_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbVolume.Scroll
        If Me.player Is Nothing Then Exit Sub
        Me.player.SetVolume(Me.tbVolume.Value)
        Me.btnPause.Title = Lang.btnPause
    End Sub

    ''' <summary>The seek bar follows the playing time, one step a second.</summary>
    Private Sub timerPosition_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles timerPosition.Tick
        If Me.player.PlayStatus = VDC.Mplayer.MediaStatus.Playing AndAlso Me.tbSeek.Value < Me.tbSeek.Maximum Then
            Me.tbSeek.Value += 1
        End If
    End Sub

    Private Sub frmPlayer_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Me.timerPosition.Stop()
        If Me.player IsNot Nothing Then Me.player.Quit()
    End Sub
End Class
