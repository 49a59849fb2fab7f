<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctl_recording_item
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.cms = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.StopRecordingToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.RemoveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PlayToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EditToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ConvertToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.OpenFolderToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TrackInfoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FileInformationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.lblDuration = New System.Windows.Forms.Label()
        Me.lblInfo = New System.Windows.Forms.Label()
        Me.TimerRecording = New System.Windows.Forms.Timer(Me.components)
        Me.txtTitle = New System.Windows.Forms.TextBox()
        Me.picBottomLine = New System.Windows.Forms.PictureBox()
        Me.btnDelete = New System.Windows.Forms.PictureBox()
        Me.picType = New System.Windows.Forms.PictureBox()
        Me.picStatus = New System.Windows.Forms.PictureBox()
        Me.picSpectrum = New System.Windows.Forms.PictureBox()
        Me.menuITunes = New System.Windows.Forms.ToolStripMenuItem()
        Me.cms.SuspendLayout()
        CType(Me.picBottomLine, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnDelete, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picType, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picStatus, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picSpectrum, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cms
        '
        Me.cms.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cms.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.StopRecordingToolStripMenuItem, Me.ToolStripMenuItem1, Me.RemoveToolStripMenuItem, Me.PlayToolStripMenuItem, Me.EditToolStripMenuItem, Me.ConvertToolStripMenuItem, Me.menuITunes, Me.ToolStripMenuItem2, Me.OpenFolderToolStripMenuItem, Me.TrackInfoToolStripMenuItem, Me.FileInformationToolStripMenuItem})
        Me.cms.Name = "ContextMenuStrip1"
        Me.cms.Size = New System.Drawing.Size(160, 236)
        '
        'StopRecordingToolStripMenuItem
        '
        Me.StopRecordingToolStripMenuItem.Image = My.Resources.Resources.recording_stop
        Me.StopRecordingToolStripMenuItem.Name = "StopRecordingToolStripMenuItem"
        Me.StopRecordingToolStripMenuItem.Size = New System.Drawing.Size(159, 22)
        Me.StopRecordingToolStripMenuItem.Text = "Stop recording"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(156, 6)
        '
        'RemoveToolStripMenuItem
        '
        Me.RemoveToolStripMenuItem.Image = My.Resources.Resources.recording_remove1
        Me.RemoveToolStripMenuItem.Name = "RemoveToolStripMenuItem"
        Me.RemoveToolStripMenuItem.Size = New System.Drawing.Size(159, 22)
        Me.RemoveToolStripMenuItem.Text = "Remove"
        '
        'PlayToolStripMenuItem
        '
        Me.PlayToolStripMenuItem.Image = My.Resources.Resources.recording_play
        Me.PlayToolStripMenuItem.Name = "PlayToolStripMenuItem"
        Me.PlayToolStripMenuItem.Size = New System.Drawing.Size(159, 22)
        Me.PlayToolStripMenuItem.Text = "Play"
        '
        'EditToolStripMenuItem
        '
        Me.EditToolStripMenuItem.Image = My.Resources.Resources.recording_edit
        Me.EditToolStripMenuItem.Name = "EditToolStripMenuItem"
        Me.EditToolStripMenuItem.Size = New System.Drawing.Size(159, 22)
        Me.EditToolStripMenuItem.Text = "Edit..."
        '
        'ConvertToolStripMenuItem
        '
        Me.ConvertToolStripMenuItem.Image = My.Resources.Resources.convert_converting
        Me.ConvertToolStripMenuItem.Name = "ConvertToolStripMenuItem"
        Me.ConvertToolStripMenuItem.Size = New System.Drawing.Size(159, 22)
        Me.ConvertToolStripMenuItem.Text = "Convert..."
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(156, 6)
        '
        'OpenFolderToolStripMenuItem
        '
        Me.OpenFolderToolStripMenuItem.Image = My.Resources.Resources.browser
        Me.OpenFolderToolStripMenuItem.Name = "OpenFolderToolStripMenuItem"
        Me.OpenFolderToolStripMenuItem.Size = New System.Drawing.Size(159, 22)
        Me.OpenFolderToolStripMenuItem.Text = "Open folder"
        '
        'TrackInfoToolStripMenuItem
        '
        Me.TrackInfoToolStripMenuItem.Image = My.Resources.Resources.tag_blue_edit
        Me.TrackInfoToolStripMenuItem.Name = "TrackInfoToolStripMenuItem"
        Me.TrackInfoToolStripMenuItem.Size = New System.Drawing.Size(159, 22)
        Me.TrackInfoToolStripMenuItem.Text = "Track info..."
        '
        'FileInformationToolStripMenuItem
        '
        Me.FileInformationToolStripMenuItem.Image = My.Resources.Resources.video_info_time
        Me.FileInformationToolStripMenuItem.Name = "FileInformationToolStripMenuItem"
        Me.FileInformationToolStripMenuItem.Size = New System.Drawing.Size(159, 22)
        Me.FileInformationToolStripMenuItem.Text = "File information..."
        '
        'lblTitle
        '
        Me.lblTitle.AutoEllipsis = True
        Me.lblTitle.ContextMenuStrip = Me.cms
        Me.lblTitle.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.lblTitle.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.Location = New System.Drawing.Point(117, 5)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(200, 26)
        Me.lblTitle.TabIndex = 1
        Me.lblTitle.Text = "Title_0001.mp3"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblDuration
        '
        Me.lblDuration.AutoSize = True
        Me.lblDuration.ContextMenuStrip = Me.cms
        Me.lblDuration.Location = New System.Drawing.Point(118, 31)
        Me.lblDuration.Name = "lblDuration"
        Me.lblDuration.Size = New System.Drawing.Size(67, 13)
        Me.lblDuration.TabIndex = 2
        Me.lblDuration.Text = "00:00:00.00"
        '
        'lblInfo
        '
        Me.lblInfo.AutoSize = True
        Me.lblInfo.ContextMenuStrip = Me.cms
        Me.lblInfo.Location = New System.Drawing.Point(216, 31)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.Size = New System.Drawing.Size(0, 13)
        Me.lblInfo.TabIndex = 3
        '
        'TimerRecording
        '
        Me.TimerRecording.Interval = 300
        '
        'txtTitle
        '
        Me.txtTitle.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTitle.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTitle.Location = New System.Drawing.Point(117, 9)
        Me.txtTitle.MaxLength = 100
        Me.txtTitle.Name = "txtTitle"
        Me.txtTitle.Size = New System.Drawing.Size(251, 20)
        Me.txtTitle.TabIndex = 16
        Me.txtTitle.Visible = False
        '
        'picBottomLine
        '
        Me.picBottomLine.BackColor = System.Drawing.Color.Gray
        Me.picBottomLine.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.picBottomLine.Location = New System.Drawing.Point(0, 55)
        Me.picBottomLine.Name = "picBottomLine"
        Me.picBottomLine.Size = New System.Drawing.Size(520, 1)
        Me.picBottomLine.TabIndex = 15
        Me.picBottomLine.TabStop = False
        '
        'btnDelete
        '
        Me.btnDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDelete.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDelete.Image = My.Resources.Resources.delete_normal
        Me.btnDelete.Location = New System.Drawing.Point(498, 3)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(16, 16)
        Me.btnDelete.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.btnDelete.TabIndex = 14
        Me.btnDelete.TabStop = False
        '
        'picType
        '
        Me.picType.ContextMenuStrip = Me.cms
        Me.picType.Image = My.Resources.Resources.recording_type_audio
        Me.picType.Location = New System.Drawing.Point(56, 9)
        Me.picType.Name = "picType"
        Me.picType.Size = New System.Drawing.Size(32, 37)
        Me.picType.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picType.TabIndex = 5
        Me.picType.TabStop = False
        '
        'picStatus
        '
        Me.picStatus.ContextMenuStrip = Me.cms
        Me.picStatus.Image = My.Resources.Resources.recording1
        Me.picStatus.Location = New System.Drawing.Point(6, 8)
        Me.picStatus.Name = "picStatus"
        Me.picStatus.Size = New System.Drawing.Size(40, 40)
        Me.picStatus.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picStatus.TabIndex = 0
        Me.picStatus.TabStop = False
        '
        'picSpectrum
        '
        Me.picSpectrum.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.picSpectrum.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picSpectrum.ContextMenuStrip = Me.cms
        Me.picSpectrum.Location = New System.Drawing.Point(321, 5)
        Me.picSpectrum.Name = "picSpectrum"
        Me.picSpectrum.Size = New System.Drawing.Size(196, 44)
        Me.picSpectrum.TabIndex = 4
        Me.picSpectrum.TabStop = False
        '
        'menuITunes
        '
        Me.menuITunes.Enabled = False
        Me.menuITunes.Image = My.Resources.Resources.iTunes_16
        Me.menuITunes.Name = "menuITunes"
        Me.menuITunes.Size = New System.Drawing.Size(159, 22)
        Me.menuITunes.Text = "Add to iTunes..."
        '
        'ctl_recording_item
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Transparent
        Me.ContextMenuStrip = Me.cms
        Me.Controls.Add(Me.picBottomLine)
        Me.Controls.Add(Me.txtTitle)
        Me.Controls.Add(Me.btnDelete)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.picType)
        Me.Controls.Add(Me.lblInfo)
        Me.Controls.Add(Me.lblDuration)
        Me.Controls.Add(Me.picStatus)
        Me.Controls.Add(Me.picSpectrum)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(0)
        Me.Name = "ctl_recording_item"
        Me.Size = New System.Drawing.Size(520, 56)
        Me.cms.ResumeLayout(False)
        CType(Me.picBottomLine, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnDelete, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picType, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picStatus, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picSpectrum, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents picStatus As System.Windows.Forms.PictureBox
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents lblDuration As System.Windows.Forms.Label
    Friend WithEvents lblInfo As System.Windows.Forms.Label
    Friend WithEvents TimerRecording As System.Windows.Forms.Timer
    Friend WithEvents picSpectrum As System.Windows.Forms.PictureBox
    Friend WithEvents cms As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents StopRecordingToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PlayToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenFolderToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents RemoveToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EditToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TrackInfoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ConvertToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents picType As System.Windows.Forms.PictureBox
    Friend WithEvents btnDelete As PictureBox
    Friend WithEvents picBottomLine As PictureBox
    Friend WithEvents txtTitle As System.Windows.Forms.TextBox
    Friend WithEvents FileInformationToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuITunes As System.Windows.Forms.ToolStripMenuItem

End Class
