<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmReminder_Detail
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.CommMain1 = New VideoDownloadCapture.commMain()
        Me.Commform1 = New VideoDownloadCapture.commform()
        Me.llLearnmore = New System.Windows.Forms.LinkLabel()
        Me.btnRegister = New VideoDownloadCapture.UC_Button()
        Me.btnLater = New VideoDownloadCapture.UC_Button()
        Me.btnBuy = New VideoDownloadCapture.UC_Button()
        Me.GroupBoxBenefits = New System.Windows.Forms.GroupBox()
        Me.lblBenefits5 = New System.Windows.Forms.Label()
        Me.lblBenefits4 = New System.Windows.Forms.Label()
        Me.lblBenefits3 = New System.Windows.Forms.Label()
        Me.lblBenefits2 = New System.Windows.Forms.Label()
        Me.lblBenefits1 = New System.Windows.Forms.Label()
        Me.lblLimitations = New System.Windows.Forms.Label()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBoxBenefits.SuspendLayout()
        Me.SuspendLayout()
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.FromArgb(CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer))
        Me.PictureBox1.Image = My.Resources.Resources.j
        Me.PictureBox1.Location = New System.Drawing.Point(13, 34)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(69, 83)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox1.TabIndex = 31
        Me.PictureBox1.TabStop = False
        '
        'CommMain1
        '
        Me.CommMain1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CommMain1.BackColor = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(184, Byte), Integer), CType(CType(213, Byte), Integer))
        Me.CommMain1.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.CommMain1.Location = New System.Drawing.Point(11, 32)
        Me.CommMain1.Name = "CommMain1"
        Me.CommMain1.Size = New System.Drawing.Size(459, 285)
        Me.CommMain1.TabIndex = 5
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
        Me.Commform1.Size = New System.Drawing.Size(482, 361)
        Me.Commform1.TabIndex = 4
        Me.Commform1.Title = "Trial copy reminder"
        '
        'llLearnmore
        '
        Me.llLearnmore.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.llLearnmore.AutoSize = True
        Me.llLearnmore.BackColor = System.Drawing.Color.Transparent
        Me.llLearnmore.Location = New System.Drawing.Point(11, 332)
        Me.llLearnmore.Name = "llLearnmore"
        Me.llLearnmore.Size = New System.Drawing.Size(98, 13)
        Me.llLearnmore.TabIndex = 32
        Me.llLearnmore.TabStop = True
        Me.llLearnmore.Text = "learn more about it"
        '
        'btnRegister
        '
        Me.btnRegister.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRegister.BackColor = System.Drawing.Color.FromArgb(CType(CType(83, Byte), Integer), CType(CType(157, Byte), Integer), CType(CType(193, Byte), Integer))
        Me.btnRegister.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRegister.Location = New System.Drawing.Point(228, 326)
        Me.btnRegister.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnRegister.Name = "btnRegister"
        Me.btnRegister.Size = New System.Drawing.Size(74, 25)
        Me.btnRegister.TabIndex = 33
        Me.btnRegister.Title = "Register"
        Me.btnRegister.UseVisualStyleBackColor = False
        '
        'btnLater
        '
        Me.btnLater.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnLater.BackColor = System.Drawing.Color.FromArgb(CType(CType(83, Byte), Integer), CType(CType(157, Byte), Integer), CType(CType(193, Byte), Integer))
        Me.btnLater.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnLater.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnLater.Location = New System.Drawing.Point(396, 326)
        Me.btnLater.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnLater.Name = "btnLater"
        Me.btnLater.Size = New System.Drawing.Size(74, 25)
        Me.btnLater.TabIndex = 34
        Me.btnLater.Title = "Later"
        Me.btnLater.UseVisualStyleBackColor = False
        '
        'btnBuy
        '
        Me.btnBuy.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnBuy.BackColor = System.Drawing.Color.FromArgb(CType(CType(83, Byte), Integer), CType(CType(157, Byte), Integer), CType(CType(193, Byte), Integer))
        Me.btnBuy.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBuy.Location = New System.Drawing.Point(308, 326)
        Me.btnBuy.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnBuy.Name = "btnBuy"
        Me.btnBuy.Size = New System.Drawing.Size(79, 25)
        Me.btnBuy.TabIndex = 35
        Me.btnBuy.Title = "Order Now"
        Me.btnBuy.UseVisualStyleBackColor = False
        '
        'GroupBoxBenefits
        '
        Me.GroupBoxBenefits.BackColor = System.Drawing.Color.FromArgb(CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer))
        Me.GroupBoxBenefits.Controls.Add(Me.lblBenefits5)
        Me.GroupBoxBenefits.Controls.Add(Me.lblBenefits4)
        Me.GroupBoxBenefits.Controls.Add(Me.lblBenefits3)
        Me.GroupBoxBenefits.Controls.Add(Me.lblBenefits2)
        Me.GroupBoxBenefits.Controls.Add(Me.lblBenefits1)
        Me.GroupBoxBenefits.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.GroupBoxBenefits.Location = New System.Drawing.Point(26, 146)
        Me.GroupBoxBenefits.Name = "GroupBoxBenefits"
        Me.GroupBoxBenefits.Size = New System.Drawing.Size(425, 144)
        Me.GroupBoxBenefits.TabIndex = 65
        Me.GroupBoxBenefits.TabStop = False
        Me.GroupBoxBenefits.Text = "Purchase now and get these benefits:"
        '
        'lblBenefits5
        '
        Me.lblBenefits5.AutoSize = True
        Me.lblBenefits5.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.lblBenefits5.Location = New System.Drawing.Point(19, 117)
        Me.lblBenefits5.Name = "lblBenefits5"
        Me.lblBenefits5.Size = New System.Drawing.Size(171, 13)
        Me.lblBenefits5.TabIndex = 4
        Me.lblBenefits5.Text = "5, 30-day money back guarantee."
        '
        'lblBenefits4
        '
        Me.lblBenefits4.AutoSize = True
        Me.lblBenefits4.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.lblBenefits4.Location = New System.Drawing.Point(19, 95)
        Me.lblBenefits4.Name = "lblBenefits4"
        Me.lblBenefits4.Size = New System.Drawing.Size(210, 13)
        Me.lblBenefits4.TabIndex = 3
        Me.lblBenefits4.Text = "4, Free lifetime technical support by email."
        '
        'lblBenefits3
        '
        Me.lblBenefits3.AutoSize = True
        Me.lblBenefits3.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.lblBenefits3.Location = New System.Drawing.Point(19, 73)
        Me.lblBenefits3.Name = "lblBenefits3"
        Me.lblBenefits3.Size = New System.Drawing.Size(234, 13)
        Me.lblBenefits3.TabIndex = 2
        Me.lblBenefits3.Text = "3, Free updates within the same major version."
        '
        'lblBenefits2
        '
        Me.lblBenefits2.AutoSize = True
        Me.lblBenefits2.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.lblBenefits2.Location = New System.Drawing.Point(19, 51)
        Me.lblBenefits2.Name = "lblBenefits2"
        Me.lblBenefits2.Size = New System.Drawing.Size(221, 13)
        Me.lblBenefits2.TabIndex = 1
        Me.lblBenefits2.Text = "2, All trial version limitations will be removed."
        '
        'lblBenefits1
        '
        Me.lblBenefits1.AutoSize = True
        Me.lblBenefits1.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.lblBenefits1.Location = New System.Drawing.Point(19, 29)
        Me.lblBenefits1.Name = "lblBenefits1"
        Me.lblBenefits1.Size = New System.Drawing.Size(196, 13)
        Me.lblBenefits1.TabIndex = 0
        Me.lblBenefits1.Text = "1, You will not see any more reminders."
        '
        'lblLimitations
        '
        Me.lblLimitations.AutoEllipsis = True
        Me.lblLimitations.BackColor = System.Drawing.Color.FromArgb(CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer))
        Me.lblLimitations.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.lblLimitations.ForeColor = System.Drawing.Color.DarkRed
        Me.lblLimitations.Location = New System.Drawing.Point(103, 55)
        Me.lblLimitations.Name = "lblLimitations"
        Me.lblLimitations.Size = New System.Drawing.Size(346, 52)
        Me.lblLimitations.TabIndex = 64
        Me.lblLimitations.Text = "Output video will be limited to 30% with trial version"
        Me.lblLimitations.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmReminder_ConvertTrial
        '
        Me.AcceptButton = Me.btnLater
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(195, Byte), Integer), CType(CType(227, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.CancelButton = Me.btnLater
        Me.ClientSize = New System.Drawing.Size(482, 361)
        Me.Controls.Add(Me.GroupBoxBenefits)
        Me.Controls.Add(Me.lblLimitations)
        Me.Controls.Add(Me.btnBuy)
        Me.Controls.Add(Me.btnLater)
        Me.Controls.Add(Me.btnRegister)
        Me.Controls.Add(Me.llLearnmore)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.CommMain1)
        Me.Controls.Add(Me.Commform1)
        Me.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmReminder_ConvertTrial"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Trial copy reminder"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBoxBenefits.ResumeLayout(False)
        Me.GroupBoxBenefits.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Commform1 As VideoDownloadCapture.commform
    Friend WithEvents CommMain1 As VideoDownloadCapture.commMain
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents llLearnmore As System.Windows.Forms.LinkLabel
    Friend WithEvents btnRegister As VideoDownloadCapture.UC_Button
    Friend WithEvents btnBuy As VideoDownloadCapture.UC_Button
    Friend WithEvents btnLater As VideoDownloadCapture.UC_Button
    Friend WithEvents GroupBoxBenefits As System.Windows.Forms.GroupBox
    Friend WithEvents lblBenefits5 As System.Windows.Forms.Label
    Friend WithEvents lblBenefits4 As System.Windows.Forms.Label
    Friend WithEvents lblBenefits3 As System.Windows.Forms.Label
    Friend WithEvents lblBenefits2 As System.Windows.Forms.Label
    Friend WithEvents lblBenefits1 As System.Windows.Forms.Label
    Friend WithEvents lblLimitations As System.Windows.Forms.Label
End Class
