<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPresetEdit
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPresetEdit))
        Me.txtTitle = New System.Windows.Forms.TextBox()
        Me.lblName = New System.Windows.Forms.Label()
        Me.picImage = New System.Windows.Forms.PictureBox()
        Me.nudVideoBitRate = New System.Windows.Forms.NumericUpDown()
        Me.nudVideoHeigth = New System.Windows.Forms.NumericUpDown()
        Me.nudVideoWidth = New System.Windows.Forms.NumericUpDown()
        Me.lblVideoBitrate = New System.Windows.Forms.Label()
        Me.lblFrameRate = New System.Windows.Forms.Label()
        Me.lblVideoCodec = New System.Windows.Forms.Label()
        Me.lblHeight = New System.Windows.Forms.Label()
        Me.lblWidth = New System.Windows.Forms.Label()
        Me.lblVframesize = New System.Windows.Forms.Label()
        Me.cbbVideoBitRate = New System.Windows.Forms.ComboBox()
        Me.cbbVideoFrameRate = New System.Windows.Forms.ComboBox()
        Me.cbbVideoCodec = New System.Windows.Forms.ComboBox()
        Me.cbbVideoFrameSize = New System.Windows.Forms.ComboBox()
        Me.lblChannels = New System.Windows.Forms.Label()
        Me.cbbAudioChannels = New System.Windows.Forms.ComboBox()
        Me.lblAudioBitrate = New System.Windows.Forms.Label()
        Me.lblSampleRate = New System.Windows.Forms.Label()
        Me.lblAudioCodec = New System.Windows.Forms.Label()
        Me.cbbAudioBitrate = New System.Windows.Forms.ComboBox()
        Me.cbbAudioSampleRate = New System.Windows.Forms.ComboBox()
        Me.cbbAudioCodec = New System.Windows.Forms.ComboBox()
        Me.GroupBoxVideo = New System.Windows.Forms.GroupBox()
        Me.GroupBoxAudio = New System.Windows.Forms.GroupBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.Commform1 = New VideoDownloadCapture.commform()
        Me.CommMain1 = New VideoDownloadCapture.commMain()
        Me.btnCancel = New VideoDownloadCapture.UC_Button()
        Me.btnOK = New VideoDownloadCapture.UC_Button()
        Me.cbDVDfolder = New System.Windows.Forms.CheckBox()
        Me.cbDVDiso = New System.Windows.Forms.CheckBox()
        Me.lblHelp = New System.Windows.Forms.Label()
        CType(Me.picImage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudVideoBitRate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudVideoHeigth, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudVideoWidth, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBoxVideo.SuspendLayout()
        Me.GroupBoxAudio.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtTitle
        '
        Me.txtTitle.Font = New System.Drawing.Font("Tahoma", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTitle.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txtTitle.Location = New System.Drawing.Point(60, 20)
        Me.txtTitle.MaxLength = 15
        Me.txtTitle.Name = "txtTitle"
        Me.txtTitle.Size = New System.Drawing.Size(378, 30)
        Me.txtTitle.TabIndex = 4
        Me.txtTitle.Text = "Custom"
        Me.txtTitle.Visible = False
        '
        'lblName
        '
        Me.lblName.AutoSize = True
        Me.lblName.Font = New System.Drawing.Font("Tahoma", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblName.Location = New System.Drawing.Point(55, 24)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(93, 23)
        Me.lblName.TabIndex = 3
        Me.lblName.Text = "HD 1080p"
        Me.lblName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'picImage
        '
        Me.picImage.Image = CType(resources.GetObject("picImage.Image"), System.Drawing.Image)
        Me.picImage.Location = New System.Drawing.Point(14, 17)
        Me.picImage.Name = "picImage"
        Me.picImage.Size = New System.Drawing.Size(32, 32)
        Me.picImage.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picImage.TabIndex = 2
        Me.picImage.TabStop = False
        '
        'nudVideoBitRate
        '
        Me.nudVideoBitRate.Enabled = False
        Me.nudVideoBitRate.Location = New System.Drawing.Point(357, 98)
        Me.nudVideoBitRate.Maximum = New Decimal(New Integer() {50000, 0, 0, 0})
        Me.nudVideoBitRate.Minimum = New Decimal(New Integer() {64, 0, 0, 0})
        Me.nudVideoBitRate.Name = "nudVideoBitRate"
        Me.nudVideoBitRate.Size = New System.Drawing.Size(64, 21)
        Me.nudVideoBitRate.TabIndex = 14
        Me.nudVideoBitRate.Value = New Decimal(New Integer() {1200, 0, 0, 0})
        '
        'nudVideoHeigth
        '
        Me.nudVideoHeigth.Enabled = False
        Me.nudVideoHeigth.Location = New System.Drawing.Point(252, 49)
        Me.nudVideoHeigth.Maximum = New Decimal(New Integer() {2048, 0, 0, 0})
        Me.nudVideoHeigth.Name = "nudVideoHeigth"
        Me.nudVideoHeigth.Size = New System.Drawing.Size(99, 21)
        Me.nudVideoHeigth.TabIndex = 13
        '
        'nudVideoWidth
        '
        Me.nudVideoWidth.Enabled = False
        Me.nudVideoWidth.Location = New System.Drawing.Point(140, 49)
        Me.nudVideoWidth.Maximum = New Decimal(New Integer() {2048, 0, 0, 0})
        Me.nudVideoWidth.Name = "nudVideoWidth"
        Me.nudVideoWidth.Size = New System.Drawing.Size(99, 21)
        Me.nudVideoWidth.TabIndex = 12
        '
        'lblVideoBitrate
        '
        Me.lblVideoBitrate.AutoEllipsis = True
        Me.lblVideoBitrate.AutoSize = True
        Me.lblVideoBitrate.ForeColor = System.Drawing.Color.Gray
        Me.lblVideoBitrate.Location = New System.Drawing.Point(249, 78)
        Me.lblVideoBitrate.Name = "lblVideoBitrate"
        Me.lblVideoBitrate.Size = New System.Drawing.Size(39, 13)
        Me.lblVideoBitrate.TabIndex = 11
        Me.lblVideoBitrate.Text = "Bitrate"
        '
        'lblFrameRate
        '
        Me.lblFrameRate.AutoEllipsis = True
        Me.lblFrameRate.AutoSize = True
        Me.lblFrameRate.ForeColor = System.Drawing.Color.Gray
        Me.lblFrameRate.Location = New System.Drawing.Point(137, 78)
        Me.lblFrameRate.Name = "lblFrameRate"
        Me.lblFrameRate.Size = New System.Drawing.Size(60, 13)
        Me.lblFrameRate.TabIndex = 10
        Me.lblFrameRate.Text = "Frame rate"
        '
        'lblVideoCodec
        '
        Me.lblVideoCodec.AutoEllipsis = True
        Me.lblVideoCodec.AutoSize = True
        Me.lblVideoCodec.ForeColor = System.Drawing.Color.Gray
        Me.lblVideoCodec.Location = New System.Drawing.Point(21, 78)
        Me.lblVideoCodec.Name = "lblVideoCodec"
        Me.lblVideoCodec.Size = New System.Drawing.Size(64, 13)
        Me.lblVideoCodec.TabIndex = 9
        Me.lblVideoCodec.Text = "Video codec"
        '
        'lblHeight
        '
        Me.lblHeight.AutoEllipsis = True
        Me.lblHeight.AutoSize = True
        Me.lblHeight.ForeColor = System.Drawing.Color.Gray
        Me.lblHeight.Location = New System.Drawing.Point(249, 28)
        Me.lblHeight.Name = "lblHeight"
        Me.lblHeight.Size = New System.Drawing.Size(38, 13)
        Me.lblHeight.TabIndex = 7
        Me.lblHeight.Text = "Height"
        '
        'lblWidth
        '
        Me.lblWidth.AutoEllipsis = True
        Me.lblWidth.AutoSize = True
        Me.lblWidth.ForeColor = System.Drawing.Color.Gray
        Me.lblWidth.Location = New System.Drawing.Point(137, 28)
        Me.lblWidth.Name = "lblWidth"
        Me.lblWidth.Size = New System.Drawing.Size(35, 13)
        Me.lblWidth.TabIndex = 5
        Me.lblWidth.Text = "Width"
        '
        'lblVframesize
        '
        Me.lblVframesize.AutoEllipsis = True
        Me.lblVframesize.AutoSize = True
        Me.lblVframesize.ForeColor = System.Drawing.Color.Gray
        Me.lblVframesize.Location = New System.Drawing.Point(21, 28)
        Me.lblVframesize.Name = "lblVframesize"
        Me.lblVframesize.Size = New System.Drawing.Size(58, 13)
        Me.lblVframesize.TabIndex = 4
        Me.lblVframesize.Text = "Frame size"
        '
        'cbbVideoBitRate
        '
        Me.cbbVideoBitRate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbbVideoBitRate.FormattingEnabled = True
        Me.cbbVideoBitRate.Location = New System.Drawing.Point(249, 98)
        Me.cbbVideoBitRate.Name = "cbbVideoBitRate"
        Me.cbbVideoBitRate.Size = New System.Drawing.Size(102, 21)
        Me.cbbVideoBitRate.TabIndex = 3
        '
        'cbbVideoFrameRate
        '
        Me.cbbVideoFrameRate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbbVideoFrameRate.FormattingEnabled = True
        Me.cbbVideoFrameRate.ItemHeight = 13
        Me.cbbVideoFrameRate.Location = New System.Drawing.Point(137, 98)
        Me.cbbVideoFrameRate.Name = "cbbVideoFrameRate"
        Me.cbbVideoFrameRate.Size = New System.Drawing.Size(102, 21)
        Me.cbbVideoFrameRate.TabIndex = 2
        '
        'cbbVideoCodec
        '
        Me.cbbVideoCodec.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbbVideoCodec.FormattingEnabled = True
        Me.cbbVideoCodec.Location = New System.Drawing.Point(21, 98)
        Me.cbbVideoCodec.Name = "cbbVideoCodec"
        Me.cbbVideoCodec.Size = New System.Drawing.Size(102, 21)
        Me.cbbVideoCodec.TabIndex = 1
        '
        'cbbVideoFrameSize
        '
        Me.cbbVideoFrameSize.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbbVideoFrameSize.FormattingEnabled = True
        Me.cbbVideoFrameSize.Location = New System.Drawing.Point(21, 49)
        Me.cbbVideoFrameSize.Name = "cbbVideoFrameSize"
        Me.cbbVideoFrameSize.Size = New System.Drawing.Size(100, 21)
        Me.cbbVideoFrameSize.TabIndex = 0
        '
        'lblChannels
        '
        Me.lblChannels.AutoEllipsis = True
        Me.lblChannels.AutoSize = True
        Me.lblChannels.ForeColor = System.Drawing.Color.Gray
        Me.lblChannels.Location = New System.Drawing.Point(126, 28)
        Me.lblChannels.Name = "lblChannels"
        Me.lblChannels.Size = New System.Drawing.Size(51, 13)
        Me.lblChannels.TabIndex = 15
        Me.lblChannels.Text = "Channels"
        '
        'cbbAudioChannels
        '
        Me.cbbAudioChannels.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbbAudioChannels.FormattingEnabled = True
        Me.cbbAudioChannels.Location = New System.Drawing.Point(128, 48)
        Me.cbbAudioChannels.Name = "cbbAudioChannels"
        Me.cbbAudioChannels.Size = New System.Drawing.Size(100, 21)
        Me.cbbAudioChannels.TabIndex = 14
        '
        'lblAudioBitrate
        '
        Me.lblAudioBitrate.AutoEllipsis = True
        Me.lblAudioBitrate.AutoSize = True
        Me.lblAudioBitrate.ForeColor = System.Drawing.Color.Gray
        Me.lblAudioBitrate.Location = New System.Drawing.Point(342, 28)
        Me.lblAudioBitrate.Name = "lblAudioBitrate"
        Me.lblAudioBitrate.Size = New System.Drawing.Size(39, 13)
        Me.lblAudioBitrate.TabIndex = 11
        Me.lblAudioBitrate.Text = "Bitrate"
        '
        'lblSampleRate
        '
        Me.lblSampleRate.AutoEllipsis = True
        Me.lblSampleRate.AutoSize = True
        Me.lblSampleRate.ForeColor = System.Drawing.Color.Gray
        Me.lblSampleRate.Location = New System.Drawing.Point(234, 28)
        Me.lblSampleRate.Name = "lblSampleRate"
        Me.lblSampleRate.Size = New System.Drawing.Size(64, 13)
        Me.lblSampleRate.TabIndex = 10
        Me.lblSampleRate.Text = "Sample rate"
        '
        'lblAudioCodec
        '
        Me.lblAudioCodec.AutoEllipsis = True
        Me.lblAudioCodec.AutoSize = True
        Me.lblAudioCodec.ForeColor = System.Drawing.Color.Gray
        Me.lblAudioCodec.Location = New System.Drawing.Point(21, 28)
        Me.lblAudioCodec.Name = "lblAudioCodec"
        Me.lblAudioCodec.Size = New System.Drawing.Size(65, 13)
        Me.lblAudioCodec.TabIndex = 9
        Me.lblAudioCodec.Text = "Audio codec"
        '
        'cbbAudioBitrate
        '
        Me.cbbAudioBitrate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbbAudioBitrate.FormattingEnabled = True
        Me.cbbAudioBitrate.Location = New System.Drawing.Point(342, 48)
        Me.cbbAudioBitrate.Name = "cbbAudioBitrate"
        Me.cbbAudioBitrate.Size = New System.Drawing.Size(100, 21)
        Me.cbbAudioBitrate.TabIndex = 3
        '
        'cbbAudioSampleRate
        '
        Me.cbbAudioSampleRate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbbAudioSampleRate.FormattingEnabled = True
        Me.cbbAudioSampleRate.Location = New System.Drawing.Point(235, 48)
        Me.cbbAudioSampleRate.Name = "cbbAudioSampleRate"
        Me.cbbAudioSampleRate.Size = New System.Drawing.Size(100, 21)
        Me.cbbAudioSampleRate.TabIndex = 2
        '
        'cbbAudioCodec
        '
        Me.cbbAudioCodec.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbbAudioCodec.FormattingEnabled = True
        Me.cbbAudioCodec.Location = New System.Drawing.Point(21, 48)
        Me.cbbAudioCodec.Name = "cbbAudioCodec"
        Me.cbbAudioCodec.Size = New System.Drawing.Size(100, 21)
        Me.cbbAudioCodec.TabIndex = 1
        '
        'GroupBoxVideo
        '
        Me.GroupBoxVideo.BackColor = System.Drawing.Color.FromArgb(CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer))
        Me.GroupBoxVideo.Controls.Add(Me.nudVideoBitRate)
        Me.GroupBoxVideo.Controls.Add(Me.lblVframesize)
        Me.GroupBoxVideo.Controls.Add(Me.nudVideoHeigth)
        Me.GroupBoxVideo.Controls.Add(Me.cbbVideoFrameSize)
        Me.GroupBoxVideo.Controls.Add(Me.nudVideoWidth)
        Me.GroupBoxVideo.Controls.Add(Me.cbbVideoCodec)
        Me.GroupBoxVideo.Controls.Add(Me.lblVideoBitrate)
        Me.GroupBoxVideo.Controls.Add(Me.cbbVideoFrameRate)
        Me.GroupBoxVideo.Controls.Add(Me.lblFrameRate)
        Me.GroupBoxVideo.Controls.Add(Me.cbbVideoBitRate)
        Me.GroupBoxVideo.Controls.Add(Me.lblVideoCodec)
        Me.GroupBoxVideo.Controls.Add(Me.lblWidth)
        Me.GroupBoxVideo.Controls.Add(Me.lblHeight)
        Me.GroupBoxVideo.Location = New System.Drawing.Point(31, 120)
        Me.GroupBoxVideo.Name = "GroupBoxVideo"
        Me.GroupBoxVideo.Size = New System.Drawing.Size(461, 137)
        Me.GroupBoxVideo.TabIndex = 8
        Me.GroupBoxVideo.TabStop = False
        Me.GroupBoxVideo.Text = "Video"
        '
        'GroupBoxAudio
        '
        Me.GroupBoxAudio.BackColor = System.Drawing.Color.FromArgb(CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer))
        Me.GroupBoxAudio.Controls.Add(Me.lblChannels)
        Me.GroupBoxAudio.Controls.Add(Me.lblAudioCodec)
        Me.GroupBoxAudio.Controls.Add(Me.cbbAudioChannels)
        Me.GroupBoxAudio.Controls.Add(Me.cbbAudioCodec)
        Me.GroupBoxAudio.Controls.Add(Me.lblAudioBitrate)
        Me.GroupBoxAudio.Controls.Add(Me.cbbAudioSampleRate)
        Me.GroupBoxAudio.Controls.Add(Me.lblSampleRate)
        Me.GroupBoxAudio.Controls.Add(Me.cbbAudioBitrate)
        Me.GroupBoxAudio.Location = New System.Drawing.Point(31, 263)
        Me.GroupBoxAudio.Name = "GroupBoxAudio"
        Me.GroupBoxAudio.Size = New System.Drawing.Size(461, 89)
        Me.GroupBoxAudio.TabIndex = 9
        Me.GroupBoxAudio.TabStop = False
        Me.GroupBoxAudio.Text = "Audio"
        '
        'GroupBox4
        '
        Me.GroupBox4.BackColor = System.Drawing.Color.FromArgb(CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer))
        Me.GroupBox4.Controls.Add(Me.txtTitle)
        Me.GroupBox4.Controls.Add(Me.lblName)
        Me.GroupBox4.Controls.Add(Me.picImage)
        Me.GroupBox4.Location = New System.Drawing.Point(31, 54)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(461, 61)
        Me.GroupBox4.TabIndex = 10
        Me.GroupBox4.TabStop = False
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
        Me.Commform1.ShowHelpButton = False
        Me.Commform1.ShowMaxButton = False
        Me.Commform1.ShowMinButton = False
        Me.Commform1.ShowResizeButton = False
        Me.Commform1.Size = New System.Drawing.Size(526, 457)
        Me.Commform1.TabIndex = 11
        Me.Commform1.Title = "AVI preset editor"
        '
        'CommMain1
        '
        Me.CommMain1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CommMain1.BackColor = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(184, Byte), Integer), CType(CType(213, Byte), Integer))
        Me.CommMain1.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.CommMain1.Location = New System.Drawing.Point(12, 37)
        Me.CommMain1.Name = "CommMain1"
        Me.CommMain1.Size = New System.Drawing.Size(499, 373)
        Me.CommMain1.TabIndex = 12
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.BackColor = System.Drawing.Color.FromArgb(CType(CType(83, Byte), Integer), CType(CType(157, Byte), Integer), CType(CType(193, Byte), Integer))
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.Location = New System.Drawing.Point(437, 422)
        Me.btnCancel.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(74, 25)
        Me.btnCancel.TabIndex = 13
        Me.btnCancel.Title = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.BackColor = System.Drawing.Color.FromArgb(CType(CType(83, Byte), Integer), CType(CType(157, Byte), Integer), CType(CType(193, Byte), Integer))
        Me.btnOK.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOK.Location = New System.Drawing.Point(357, 422)
        Me.btnOK.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(74, 25)
        Me.btnOK.TabIndex = 14
        Me.btnOK.Title = "OK"
        Me.btnOK.UseVisualStyleBackColor = False
        '
        'cbDVDfolder
        '
        Me.cbDVDfolder.AutoSize = True
        Me.cbDVDfolder.Location = New System.Drawing.Point(34, 362)
        Me.cbDVDfolder.Name = "cbDVDfolder"
        Me.cbDVDfolder.Size = New System.Drawing.Size(113, 17)
        Me.cbDVDfolder.TabIndex = 15
        Me.cbDVDfolder.Text = "Create DVD folder"
        Me.cbDVDfolder.UseVisualStyleBackColor = True
        '
        'cbDVDiso
        '
        Me.cbDVDiso.AutoSize = True
        Me.cbDVDiso.Location = New System.Drawing.Point(34, 385)
        Me.cbDVDiso.Name = "cbDVDiso"
        Me.cbDVDiso.Size = New System.Drawing.Size(111, 17)
        Me.cbDVDiso.TabIndex = 16
        Me.cbDVDiso.Text = "Create ISO image"
        Me.cbDVDiso.UseVisualStyleBackColor = True
        '
        'lblHelp
        '
        Me.lblHelp.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblHelp.AutoEllipsis = True
        Me.lblHelp.BackColor = System.Drawing.Color.FromArgb(CType(CType(195, Byte), Integer), CType(CType(227, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.lblHelp.Font = New System.Drawing.Font("Tahoma", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHelp.Location = New System.Drawing.Point(12, 413)
        Me.lblHelp.Name = "lblHelp"
        Me.lblHelp.Size = New System.Drawing.Size(339, 40)
        Me.lblHelp.TabIndex = 17
        '
        'frmPresetEdit
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(526, 457)
        Me.Controls.Add(Me.lblHelp)
        Me.Controls.Add(Me.cbDVDiso)
        Me.Controls.Add(Me.cbDVDfolder)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBoxAudio)
        Me.Controls.Add(Me.GroupBoxVideo)
        Me.Controls.Add(Me.CommMain1)
        Me.Controls.Add(Me.Commform1)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPresetEdit"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "AVI preset editor"
        CType(Me.picImage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudVideoBitRate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudVideoHeigth, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudVideoWidth, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBoxVideo.ResumeLayout(False)
        Me.GroupBoxVideo.PerformLayout()
        Me.GroupBoxAudio.ResumeLayout(False)
        Me.GroupBoxAudio.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cbbVideoCodec As System.Windows.Forms.ComboBox
    Friend WithEvents cbbVideoFrameSize As System.Windows.Forms.ComboBox
    Friend WithEvents cbbVideoBitRate As System.Windows.Forms.ComboBox
    Friend WithEvents cbbVideoFrameRate As System.Windows.Forms.ComboBox
    Friend WithEvents lblVframesize As System.Windows.Forms.Label
    Friend WithEvents lblWidth As System.Windows.Forms.Label
    Friend WithEvents lblHeight As System.Windows.Forms.Label
    Friend WithEvents lblVideoCodec As System.Windows.Forms.Label
    Friend WithEvents lblFrameRate As System.Windows.Forms.Label
    Friend WithEvents lblVideoBitrate As System.Windows.Forms.Label
    Friend WithEvents lblAudioBitrate As System.Windows.Forms.Label
    Friend WithEvents lblSampleRate As System.Windows.Forms.Label
    Friend WithEvents lblAudioCodec As System.Windows.Forms.Label
    Friend WithEvents cbbAudioBitrate As System.Windows.Forms.ComboBox
    Friend WithEvents cbbAudioSampleRate As System.Windows.Forms.ComboBox
    Friend WithEvents cbbAudioCodec As System.Windows.Forms.ComboBox
    Friend WithEvents lblChannels As System.Windows.Forms.Label
    Friend WithEvents cbbAudioChannels As System.Windows.Forms.ComboBox
    Friend WithEvents nudVideoHeigth As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudVideoWidth As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents picImage As System.Windows.Forms.PictureBox
    Friend WithEvents txtTitle As System.Windows.Forms.TextBox
    Friend WithEvents nudVideoBitRate As System.Windows.Forms.NumericUpDown
    Friend WithEvents GroupBoxVideo As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBoxAudio As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Commform1 As commform
    Friend WithEvents CommMain1 As commMain
    Friend WithEvents btnCancel As UC_Button
    Friend WithEvents btnOK As UC_Button
    Friend WithEvents cbDVDiso As System.Windows.Forms.CheckBox
    Friend WithEvents cbDVDfolder As System.Windows.Forms.CheckBox
    Friend WithEvents lblHelp As System.Windows.Forms.Label

End Class
