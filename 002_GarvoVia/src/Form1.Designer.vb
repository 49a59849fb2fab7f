<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Form 重写 Dispose，以清理组件列表。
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

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。  
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.txtURL = New System.Windows.Forms.TextBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.rtbTitle = New System.Windows.Forms.RichTextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.rtbPic = New System.Windows.Forms.RichTextBox()
        Me.rtbFlv = New System.Windows.Forms.RichTextBox()
        Me.picImage = New System.Windows.Forms.PictureBox()
        Me.cmbSupport = New System.Windows.Forms.ComboBox()
        Me.lblProgress = New System.Windows.Forms.Label()
        Me.btnCopyBetween = New System.Windows.Forms.Button()
        Me.rtbContent = New System.Windows.Forms.RichTextBox()
        Me.rtbFrom = New System.Windows.Forms.RichTextBox()
        Me.rtbTo = New System.Windows.Forms.RichTextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.GroupBox1.SuspendLayout()
        CType(Me.picImage, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(582, 38)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(40, 25)
        Me.Button1.TabIndex = 0
        Me.Button1.Text = "获取"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'txtURL
        '
        Me.txtURL.Location = New System.Drawing.Point(18, 38)
        Me.txtURL.Name = "txtURL"
        Me.txtURL.Size = New System.Drawing.Size(347, 20)
        Me.txtURL.TabIndex = 1
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.rtbTitle)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.rtbPic)
        Me.GroupBox1.Controls.Add(Me.rtbFlv)
        Me.GroupBox1.Controls.Add(Me.picImage)
        Me.GroupBox1.Location = New System.Drawing.Point(16, 77)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(606, 326)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "结果"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 23)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(31, 13)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "标题"
        '
        'rtbTitle
        '
        Me.rtbTitle.Location = New System.Drawing.Point(13, 44)
        Me.rtbTitle.Name = "rtbTitle"
        Me.rtbTitle.Size = New System.Drawing.Size(418, 55)
        Me.rtbTitle.TabIndex = 5
        Me.rtbTitle.Text = ""
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 107)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(55, 13)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "图片地址"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(13, 202)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(42, 13)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "flv地址"
        '
        'rtbPic
        '
        Me.rtbPic.Location = New System.Drawing.Point(13, 131)
        Me.rtbPic.Name = "rtbPic"
        Me.rtbPic.Size = New System.Drawing.Size(418, 60)
        Me.rtbPic.TabIndex = 2
        Me.rtbPic.Text = ""
        '
        'rtbFlv
        '
        Me.rtbFlv.DetectUrls = False
        Me.rtbFlv.Location = New System.Drawing.Point(13, 222)
        Me.rtbFlv.Name = "rtbFlv"
        Me.rtbFlv.Size = New System.Drawing.Size(579, 89)
        Me.rtbFlv.TabIndex = 1
        Me.rtbFlv.Text = ""
        '
        'picImage
        '
        Me.picImage.Location = New System.Drawing.Point(437, 48)
        Me.picImage.Name = "picImage"
        Me.picImage.Size = New System.Drawing.Size(155, 132)
        Me.picImage.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picImage.TabIndex = 0
        Me.picImage.TabStop = False
        '
        'cmbSupport
        '
        Me.cmbSupport.DropDownHeight = 500
        Me.cmbSupport.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSupport.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbSupport.FormattingEnabled = True
        Me.cmbSupport.IntegralHeight = False
        Me.cmbSupport.Location = New System.Drawing.Point(371, 39)
        Me.cmbSupport.Name = "cmbSupport"
        Me.cmbSupport.Size = New System.Drawing.Size(205, 21)
        Me.cmbSupport.TabIndex = 3
        '
        'lblProgress
        '
        Me.lblProgress.AutoSize = True
        Me.lblProgress.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblProgress.ForeColor = System.Drawing.Color.Red
        Me.lblProgress.Location = New System.Drawing.Point(20, 11)
        Me.lblProgress.Name = "lblProgress"
        Me.lblProgress.Size = New System.Drawing.Size(31, 12)
        Me.lblProgress.TabIndex = 4
        Me.lblProgress.Text = "就绪"
        '
        'btnCopyBetween
        '
        Me.btnCopyBetween.Location = New System.Drawing.Point(510, 550)
        Me.btnCopyBetween.Name = "btnCopyBetween"
        Me.btnCopyBetween.Size = New System.Drawing.Size(118, 102)
        Me.btnCopyBetween.TabIndex = 5
        Me.btnCopyBetween.Text = "Test copyBetween"
        Me.btnCopyBetween.UseVisualStyleBackColor = True
        '
        'rtbContent
        '
        Me.rtbContent.Location = New System.Drawing.Point(11, 423)
        Me.rtbContent.Name = "rtbContent"
        Me.rtbContent.Size = New System.Drawing.Size(611, 102)
        Me.rtbContent.TabIndex = 6
        Me.rtbContent.Text = ""
        '
        'rtbFrom
        '
        Me.rtbFrom.Location = New System.Drawing.Point(11, 550)
        Me.rtbFrom.Name = "rtbFrom"
        Me.rtbFrom.Size = New System.Drawing.Size(229, 102)
        Me.rtbFrom.TabIndex = 7
        Me.rtbFrom.Text = ""
        '
        'rtbTo
        '
        Me.rtbTo.Location = New System.Drawing.Point(262, 550)
        Me.rtbTo.Name = "rtbTo"
        Me.rtbTo.Size = New System.Drawing.Size(242, 102)
        Me.rtbTo.TabIndex = 8
        Me.rtbTo.Text = ""
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(14, 530)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(30, 13)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "From"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(259, 530)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(20, 13)
        Me.Label5.TabIndex = 10
        Me.Label5.Text = "To"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(13, 407)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(44, 13)
        Me.Label6.TabIndex = 11
        Me.Label6.Text = "Content"
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(658, 664)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.rtbTo)
        Me.Controls.Add(Me.rtbFrom)
        Me.Controls.Add(Me.rtbContent)
        Me.Controls.Add(Me.btnCopyBetween)
        Me.Controls.Add(Me.lblProgress)
        Me.Controls.Add(Me.cmbSupport)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.txtURL)
        Me.Controls.Add(Me.Button1)
        Me.MaximizeBox = False
        Me.Name = "Form1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "视频真实地址测试"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.picImage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents txtURL As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents rtbFlv As System.Windows.Forms.RichTextBox
    Friend WithEvents picImage As System.Windows.Forms.PictureBox
    Friend WithEvents rtbPic As System.Windows.Forms.RichTextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents rtbTitle As System.Windows.Forms.RichTextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmbSupport As System.Windows.Forms.ComboBox
    Friend WithEvents lblProgress As System.Windows.Forms.Label
    Friend WithEvents btnCopyBetween As System.Windows.Forms.Button
    Friend WithEvents rtbContent As System.Windows.Forms.RichTextBox
    Friend WithEvents rtbFrom As System.Windows.Forms.RichTextBox
    Friend WithEvents rtbTo As System.Windows.Forms.RichTextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label

End Class
