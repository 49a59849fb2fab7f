<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFileInfomation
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
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.TextBoxg5 = New System.Windows.Forms.TextBox
        Me.TextBoxg4 = New System.Windows.Forms.TextBox
        Me.TextBoxg3 = New System.Windows.Forms.TextBox
        Me.TextBoxg2 = New System.Windows.Forms.TextBox
        Me.TextBoxg1 = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.CommMain1 = New VideoDownloadCapture.commMain
        Me.Commform1 = New VideoDownloadCapture.commform
        Me.btnOK = New VideoDownloadCapture.UC_Button
        Me.RichTextBox1 = New System.Windows.Forms.RichTextBox
        Me.llCopy = New System.Windows.Forms.LinkLabel
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.TextBoxg5)
        Me.GroupBox1.Controls.Add(Me.TextBoxg4)
        Me.GroupBox1.Controls.Add(Me.TextBoxg3)
        Me.GroupBox1.Controls.Add(Me.TextBoxg2)
        Me.GroupBox1.Controls.Add(Me.TextBoxg1)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Location = New System.Drawing.Point(386, 58)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(264, 124)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "General"
        Me.GroupBox1.Visible = False
        '
        'TextBoxg5
        '
        Me.TextBoxg5.BackColor = System.Drawing.SystemColors.Info
        Me.TextBoxg5.Location = New System.Drawing.Point(108, 94)
        Me.TextBoxg5.Multiline = True
        Me.TextBoxg5.Name = "TextBoxg5"
        Me.TextBoxg5.ReadOnly = True
        Me.TextBoxg5.Size = New System.Drawing.Size(125, 18)
        Me.TextBoxg5.TabIndex = 5
        '
        'TextBoxg4
        '
        Me.TextBoxg4.BackColor = System.Drawing.SystemColors.Info
        Me.TextBoxg4.Location = New System.Drawing.Point(108, 75)
        Me.TextBoxg4.Multiline = True
        Me.TextBoxg4.Name = "TextBoxg4"
        Me.TextBoxg4.ReadOnly = True
        Me.TextBoxg4.Size = New System.Drawing.Size(125, 18)
        Me.TextBoxg4.TabIndex = 4
        '
        'TextBoxg3
        '
        Me.TextBoxg3.BackColor = System.Drawing.SystemColors.Info
        Me.TextBoxg3.Location = New System.Drawing.Point(108, 56)
        Me.TextBoxg3.Multiline = True
        Me.TextBoxg3.Name = "TextBoxg3"
        Me.TextBoxg3.ReadOnly = True
        Me.TextBoxg3.Size = New System.Drawing.Size(125, 18)
        Me.TextBoxg3.TabIndex = 3
        '
        'TextBoxg2
        '
        Me.TextBoxg2.BackColor = System.Drawing.SystemColors.Info
        Me.TextBoxg2.Location = New System.Drawing.Point(108, 37)
        Me.TextBoxg2.Multiline = True
        Me.TextBoxg2.Name = "TextBoxg2"
        Me.TextBoxg2.ReadOnly = True
        Me.TextBoxg2.Size = New System.Drawing.Size(125, 18)
        Me.TextBoxg2.TabIndex = 2
        '
        'TextBoxg1
        '
        Me.TextBoxg1.BackColor = System.Drawing.SystemColors.Info
        Me.TextBoxg1.Location = New System.Drawing.Point(108, 18)
        Me.TextBoxg1.Multiline = True
        Me.TextBoxg1.Name = "TextBoxg1"
        Me.TextBoxg1.Size = New System.Drawing.Size(125, 18)
        Me.TextBoxg1.TabIndex = 1
        Me.TextBoxg1.WordWrap = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(43, 94)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(46, 13)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "BitRate:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(34, 74)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(53, 13)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "PlayTime:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(44, 56)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(46, 13)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "FileSize:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(44, 37)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(45, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Format:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(34, 18)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(54, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "FileName:"
        '
        'CommMain1
        '
        Me.CommMain1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CommMain1.BackColor = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(184, Byte), Integer), CType(CType(213, Byte), Integer))
        Me.CommMain1.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.CommMain1.Location = New System.Drawing.Point(11, 29)
        Me.CommMain1.Name = "CommMain1"
        Me.CommMain1.Size = New System.Drawing.Size(540, 480)
        Me.CommMain1.TabIndex = 4
        '
        'Commform1
        '
        Me.Commform1.CanClose = True
        Me.Commform1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Commform1.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.Commform1.Form = Me
        Me.Commform1.formDisposed = False
        Me.Commform1.Location = New System.Drawing.Point(0, 0)
        Me.Commform1.MinimumSize = New System.Drawing.Size(470, 500)
        Me.Commform1.Name = "Commform1"
        Me.Commform1.ShowHelpButton = False
        Me.Commform1.ShowMaxButton = False
        Me.Commform1.ShowMinButton = False
        Me.Commform1.ShowResizeButton = True
        Me.Commform1.Size = New System.Drawing.Size(561, 545)
        Me.Commform1.TabIndex = 3
        Me.Commform1.Title = "File Information"
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.BackColor = System.Drawing.Color.FromArgb(CType(CType(83, Byte), Integer), CType(CType(157, Byte), Integer), CType(CType(193, Byte), Integer))
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnOK.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.btnOK.Location = New System.Drawing.Point(476, 514)
        Me.btnOK.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(74, 25)
        Me.btnOK.TabIndex = 6
        Me.btnOK.Title = "OK"
        Me.btnOK.UseVisualStyleBackColor = False
        '
        'RichTextBox1
        '
        Me.RichTextBox1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RichTextBox1.BackColor = System.Drawing.Color.FromArgb(CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(237, Byte), Integer))
        Me.RichTextBox1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.RichTextBox1.Location = New System.Drawing.Point(16, 35)
        Me.RichTextBox1.Name = "RichTextBox1"
        Me.RichTextBox1.ReadOnly = True
        Me.RichTextBox1.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.Vertical
        Me.RichTextBox1.Size = New System.Drawing.Size(530, 467)
        Me.RichTextBox1.TabIndex = 7
        Me.RichTextBox1.Text = ""
        '
        'llCopy
        '
        Me.llCopy.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.llCopy.AutoSize = True
        Me.llCopy.BackColor = System.Drawing.Color.Transparent
        Me.llCopy.Location = New System.Drawing.Point(12, 519)
        Me.llCopy.Name = "llCopy"
        Me.llCopy.Size = New System.Drawing.Size(91, 13)
        Me.llCopy.TabIndex = 8
        Me.llCopy.TabStop = True
        Me.llCopy.Text = "Copy to clipboard"
        '
        'frmFileInfomation
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(195, Byte), Integer), CType(CType(227, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.CancelButton = Me.btnOK
        Me.ClientSize = New System.Drawing.Size(561, 545)
        Me.Controls.Add(Me.llCopy)
        Me.Controls.Add(Me.RichTextBox1)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.CommMain1)
        Me.Controls.Add(Me.Commform1)
        Me.Controls.Add(Me.GroupBox1)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.ForeColor = System.Drawing.Color.FromArgb(CType(CType(45, Byte), Integer), CType(CType(134, Byte), Integer), CType(CType(162, Byte), Integer))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFileInfomation"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "File Infomation"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TextBoxg4 As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxg3 As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxg2 As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxg1 As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxg5 As System.Windows.Forms.TextBox
    Friend WithEvents Commform1 As VideoDownloadCapture.commform
    Friend WithEvents CommMain1 As VideoDownloadCapture.commMain
    Friend WithEvents btnOK As VideoDownloadCapture.UC_Button
    Friend WithEvents RichTextBox1 As System.Windows.Forms.RichTextBox
    Friend WithEvents llCopy As System.Windows.Forms.LinkLabel
End Class
