<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPlayer
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.panelVideo = New System.Windows.Forms.Panel
        Me.panelControl = New System.Windows.Forms.Panel
        Me.btnPause = New VideoDownloadCapture.UC_Button
        Me.tbSeek = New System.Windows.Forms.TrackBar
        Me.tbVolume = New System.Windows.Forms.TrackBar
        Me.timerPosition = New System.Windows.Forms.Timer(Me.components)
        Me.panelControl.SuspendLayout()
        Me.SuspendLayout()
        '
        'panelVideo
        '
        Me.panelVideo.BackColor = System.Drawing.Color.Black
        Me.panelVideo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panelVideo.Name = "panelVideo"
        '
        'panelControl
        '
        Me.panelControl.Controls.Add(Me.tbSeek)
        Me.panelControl.Controls.Add(Me.btnPause)
        Me.panelControl.Controls.Add(Me.tbVolume)
        Me.panelControl.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.panelControl.Height = 25
        Me.panelControl.Name = "panelControl"
        '
        'btnPause
        '
        Me.btnPause.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnPause.Name = "btnPause"
        '
        'tbSeek
        '
        Me.tbSeek.AutoSize = False
        Me.tbSeek.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbSeek.Name = "tbSeek"
        Me.tbSeek.TickStyle = System.Windows.Forms.TickStyle.None
        '
        'tbVolume
        '
        Me.tbVolume.AutoSize = False
        Me.tbVolume.Dock = System.Windows.Forms.DockStyle.Right
        Me.tbVolume.Maximum = 100
        Me.tbVolume.Name = "tbVolume"
        Me.tbVolume.Size = New System.Drawing.Size(100, 25)
        Me.tbVolume.TickStyle = System.Windows.Forms.TickStyle.None
        Me.tbVolume.Value = 100
        '
        'timerPosition
        '
        Me.timerPosition.Interval = 1000
        '
        'frmPlayer
        '
        Me.ClientSize = New System.Drawing.Size(640, 394)
        Me.Controls.Add(Me.panelVideo)
        Me.Controls.Add(Me.panelControl)
        Me.Name = "frmPlayer"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmPlayer"
        Me.panelControl.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents panelVideo As System.Windows.Forms.Panel
    Friend WithEvents panelControl As System.Windows.Forms.Panel
    Friend WithEvents btnPause As VideoDownloadCapture.UC_Button
    Friend WithEvents tbSeek As System.Windows.Forms.TrackBar
    Friend WithEvents tbVolume As System.Windows.Forms.TrackBar
    Friend WithEvents timerPosition As System.Windows.Forms.Timer
End Class
