''' <summary>
''' The notice that the video detector found a media file: a bubble at the bottom right of the
''' screen with the file's address, closed by the bubble's own timer or a click.
''' </summary>
Public Class frmFoundMedia
    Inherits System.Windows.Forms.Form

    Private msg As New ctl_message_window
    Private lblUrl As New Label

    Public Sub New(ByVal url As String)
        Me.FormBorderStyle = FormBorderStyle.None
        Me.ShowInTaskbar = False
        Me.TopMost = True
        Me.StartPosition = FormStartPosition.Manual
        Me.BackColor = Color.Magenta
        Me.TransparencyKey = Color.Magenta
        Me.Size = New Size(320, 80)
        Dim area As Rectangle = Screen.PrimaryScreen.WorkingArea
        Me.Location = New Point(area.Right - Me.Width - 10, area.Bottom - Me.Height - 10)
        msg.Dock = DockStyle.Fill
        msg.Form = Me
        msg.MyOrientation = Orientation.Bottom
        msg.MycurveHeight = 0
        With lblUrl
            .Text = App.Name & vbCrLf & url
            .ForeColor = Color.White
            .BackColor = Color.Transparent
            .AutoEllipsis = True
            .Bounds = New Rectangle(10, 10, 300, 56)
        End With
        msg.Controls.Add(lblUrl)
        Me.Controls.Add(msg)
        AddHandler msg.tClose.Tick, Sub() Me.Close()
        AddHandler lblUrl.Click, Sub() Me.Close()
    End Sub
End Class
