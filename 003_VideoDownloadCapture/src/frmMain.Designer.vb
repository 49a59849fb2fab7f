<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
    Inherits System.Windows.Forms.Form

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

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.Commform1 = New VideoDownloadCapture.commform()
        Me.pnlTabs = New System.Windows.Forms.Panel()
        Me.tabBtnDownload = New VideoDownloadCapture.UC_TabButton()
        Me.tabBtnConvert = New VideoDownloadCapture.UC_TabButton()
        Me.tabBtnRecord = New VideoDownloadCapture.UC_TabButton()
        Me.btnMenu = New System.Windows.Forms.PictureBox()
        Me.pnlContent = New System.Windows.Forms.Panel()
        Me.pnlConvert = New System.Windows.Forms.Panel()
        Me.pnlRecord = New System.Windows.Forms.Panel()
        Me.AudioSoundRecorder1 = New AudioSoundRecorder.AudioSoundRecorder()
        Me.menuMain = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.menuOptions = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuRegister = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuLog = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.menuSupport = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuForum = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuAbout = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.menuExit = New System.Windows.Forms.ToolStripMenuItem()
        Me.pnlTabs.SuspendLayout()
        CType(Me.btnMenu, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlContent.SuspendLayout()
        Me.menuMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'Commform1
        '
        Me.Commform1.CanClose = True
        Me.Commform1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Commform1.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.Commform1.Form = Me
        Me.Commform1.formDisposed = False
        Me.Commform1.Location = New System.Drawing.Point(0, 0)
        Me.Commform1.Name = "Commform1"
        Me.Commform1.ShowMinButton = True
        Me.Commform1.ShowMaxButton = True
        Me.Commform1.ShowResizeButton = True
        Me.Commform1.Size = New System.Drawing.Size(900, 620)
        Me.Commform1.TabIndex = 0
        '
        'pnlTabs
        '
        Me.pnlTabs.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlTabs.BackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(104, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.pnlTabs.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.pnlTabs.Controls.Add(Me.btnMenu)
        Me.pnlTabs.Controls.Add(Me.tabBtnRecord)
        Me.pnlTabs.Controls.Add(Me.tabBtnConvert)
        Me.pnlTabs.Controls.Add(Me.tabBtnDownload)
        Me.pnlTabs.Location = New System.Drawing.Point(1, 24)
        Me.pnlTabs.Name = "pnlTabs"
        Me.pnlTabs.Size = New System.Drawing.Size(898, 36)
        Me.pnlTabs.TabIndex = 1
        '
        'tabBtnDownload
        '
        Me.tabBtnDownload.Location = New System.Drawing.Point(10, 6)
        Me.tabBtnDownload.Name = "tabBtnDownload"
        Me.tabBtnDownload.Size = New System.Drawing.Size(140, 30)
        Me.tabBtnDownload.TabIndex = 0
        '
        'tabBtnConvert
        '
        Me.tabBtnConvert.Location = New System.Drawing.Point(152, 6)
        Me.tabBtnConvert.Name = "tabBtnConvert"
        Me.tabBtnConvert.Size = New System.Drawing.Size(140, 30)
        Me.tabBtnConvert.TabIndex = 1
        '
        'tabBtnRecord
        '
        Me.tabBtnRecord.Location = New System.Drawing.Point(294, 6)
        Me.tabBtnRecord.Name = "tabBtnRecord"
        Me.tabBtnRecord.Size = New System.Drawing.Size(140, 30)
        Me.tabBtnRecord.TabIndex = 2
        '
        'btnMenu
        '
        Me.btnMenu.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnMenu.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnMenu.Location = New System.Drawing.Point(866, 6)
        Me.btnMenu.Name = "btnMenu"
        Me.btnMenu.Size = New System.Drawing.Size(24, 24)
        Me.btnMenu.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.btnMenu.TabIndex = 3
        Me.btnMenu.TabStop = False
        '
        'pnlContent
        '
        Me.pnlContent.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlContent.BackColor = System.Drawing.Color.White
        Me.pnlContent.Controls.Add(Me.pnlRecord)
        Me.pnlContent.Controls.Add(Me.pnlConvert)
        Me.pnlContent.Location = New System.Drawing.Point(1, 60)
        Me.pnlContent.Name = "pnlContent"
        Me.pnlContent.Size = New System.Drawing.Size(898, 551)
        Me.pnlContent.TabIndex = 2
        '
        'pnlConvert
        '
        Me.pnlConvert.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlConvert.Name = "pnlConvert"
        Me.pnlConvert.Visible = False
        '
        'pnlRecord
        '
        Me.pnlRecord.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlRecord.Name = "pnlRecord"
        Me.pnlRecord.Visible = False
        '
        'AudioSoundRecorder1
        '
        Me.AudioSoundRecorder1.Name = "AudioSoundRecorder1"
        Me.AudioSoundRecorder1.Visible = False
        '
        'menuMain
        '
        Me.menuMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuOptions, Me.menuRegister, Me.menuLog, Me.menuSeparator1, Me.menuSupport, Me.menuForum, Me.menuAbout, Me.menuSeparator2, Me.menuExit})
        Me.menuMain.Name = "menuMain"
        Me.menuOptions.Name = "menuOptions"
        Me.menuOptions.Text = "Options..."
        Me.menuRegister.Name = "menuRegister"
        Me.menuRegister.Text = "Register..."
        Me.menuLog.Name = "menuLog"
        Me.menuLog.Text = "Log..."
        Me.menuSupport.Name = "menuSupport"
        Me.menuSupport.Text = "Technical Support"
        Me.menuForum.Name = "menuForum"
        Me.menuForum.Text = "Forum"
        Me.menuAbout.Name = "menuAbout"
        Me.menuAbout.Text = "About..."
        Me.menuExit.Name = "menuExit"
        Me.menuExit.Text = "Exit"
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(900, 620)
        Me.Controls.Add(Me.AudioSoundRecorder1)
        Me.Controls.Add(Me.pnlContent)
        Me.Controls.Add(Me.pnlTabs)
        Me.Controls.Add(Me.Commform1)
        Me.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MinimumSize = New System.Drawing.Size(760, 500)
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.pnlTabs.ResumeLayout(False)
        CType(Me.btnMenu, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlContent.ResumeLayout(False)
        Me.menuMain.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Commform1 As VideoDownloadCapture.commform
    Friend WithEvents pnlTabs As System.Windows.Forms.Panel
    Friend WithEvents tabBtnDownload As VideoDownloadCapture.UC_TabButton
    Friend WithEvents tabBtnConvert As VideoDownloadCapture.UC_TabButton
    Friend WithEvents tabBtnRecord As VideoDownloadCapture.UC_TabButton
    Friend WithEvents btnMenu As System.Windows.Forms.PictureBox
    Friend WithEvents pnlContent As System.Windows.Forms.Panel
    Friend WithEvents pnlConvert As System.Windows.Forms.Panel
    Friend WithEvents pnlRecord As System.Windows.Forms.Panel
    Friend WithEvents AudioSoundRecorder1 As AudioSoundRecorder.AudioSoundRecorder
    Friend WithEvents menuMain As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents menuOptions As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuRegister As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuLog As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents menuSupport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuForum As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuAbout As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents menuExit As System.Windows.Forms.ToolStripMenuItem
End Class
