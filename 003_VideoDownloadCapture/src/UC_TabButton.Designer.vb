<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UC_TabButton
    Inherits System.Windows.Forms.UserControl

    'UserControl 重写 Dispose，以清理组件列表。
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

    'Windows 窗体设计器所必需的。
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.PicLeft = New System.Windows.Forms.PictureBox
        Me.PicRight = New System.Windows.Forms.PictureBox
        Me.lblTitle = New System.Windows.Forms.Label
        Me.llWidth = New System.Windows.Forms.Label
        CType(Me.PicLeft, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicRight, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PicLeft
        '
        Me.PicLeft.BackColor = System.Drawing.Color.Transparent
        Me.PicLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.PicLeft.Image = Global.VideoDownloadCapture.My.Resources.Resources.tab_bg_normal_left
        Me.PicLeft.Location = New System.Drawing.Point(0, 0)
        Me.PicLeft.Name = "PicLeft"
        Me.PicLeft.Size = New System.Drawing.Size(3, 36)
        Me.PicLeft.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PicLeft.TabIndex = 0
        Me.PicLeft.TabStop = False
        '
        'PicRight
        '
        Me.PicRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.PicRight.Image = Global.VideoDownloadCapture.My.Resources.Resources.tab_bg_normal_right
        Me.PicRight.Location = New System.Drawing.Point(135, 0)
        Me.PicRight.Name = "PicRight"
        Me.PicRight.Size = New System.Drawing.Size(5, 36)
        Me.PicRight.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PicRight.TabIndex = 1
        Me.PicRight.TabStop = False
        '
        'lblTitle
        '
        Me.lblTitle.AutoEllipsis = True
        Me.lblTitle.BackColor = System.Drawing.Color.Transparent
        Me.lblTitle.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblTitle.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(3, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(132, 36)
        Me.lblTitle.TabIndex = 2
        Me.lblTitle.Text = "Download"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'llWidth
        '
        Me.llWidth.AutoSize = True
        Me.llWidth.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.llWidth.Location = New System.Drawing.Point(52, 10)
        Me.llWidth.Name = "llWidth"
        Me.llWidth.Size = New System.Drawing.Size(77, 17)
        Me.llWidth.TabIndex = 3
        Me.llWidth.Text = "Download"
        Me.llWidth.Visible = False
        '
        'UC_TabButton
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Transparent
        Me.BackgroundImage = Global.VideoDownloadCapture.My.Resources.Resources.tab_bg_normal_bg
        Me.Controls.Add(Me.llWidth)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.PicRight)
        Me.Controls.Add(Me.PicLeft)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "UC_TabButton"
        Me.Size = New System.Drawing.Size(140, 36)
        CType(Me.PicLeft, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicRight, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PicLeft As System.Windows.Forms.PictureBox
    Friend WithEvents PicRight As System.Windows.Forms.PictureBox
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents llWidth As System.Windows.Forms.Label

End Class
