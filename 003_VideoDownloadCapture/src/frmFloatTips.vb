''' <summary>
''' The bubble under the video-format button that tells where the quality dialog can be turned
''' back on. It closes when the bubble's own timer ends, on a click, or for good by its link.
''' </summary>
Public Class frmFloatTips
    Inherits System.Windows.Forms.Form

    Private msg As New ctl_message_window
    Private lblTips As New Label
    Private WithEvents llDontShow As New LinkLabel

    Public Sub New()
        Me.FormBorderStyle = FormBorderStyle.None
        Me.ShowInTaskbar = False
        Me.StartPosition = FormStartPosition.Manual
        Me.BackColor = Color.Magenta
        Me.TransparencyKey = Color.Magenta
        Me.Size = New Size(260, 90)
        With msg
            .Dock = DockStyle.Fill
            .Form = Me
            .MyOrientation = Orientation.Top
            .MycurveHeight = 10
            .MycurveWidth = 16
            .MyrightSpace = 27
        End With
        With lblTips
            .Text = Lang.downloadFormatTips
            .ForeColor = Color.White
            .BackColor = Color.Transparent
            .Bounds = New Rectangle(10, 18, 240, 44)
        End With
        With llDontShow
            .Text = Lang.commDontShowAgain
            .LinkColor = Color.LightSkyBlue
            .BackColor = Color.Transparent
            .AutoSize = True
            .Location = New Point(10, 64)
        End With
        msg.Controls.AddRange(New Control() {lblTips, llDontShow})
        Me.Controls.Add(msg)
        AddHandler msg.tClose.Tick, Sub() Me.Close()
        AddHandler lblTips.Click, Sub() Me.Close()
    End Sub

    Private Sub llDontShow_LinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles llDontShow.LinkClicked
        Config.VideoFormatShowEnableTips = False
        Me.Close()
    End Sub
End Class
