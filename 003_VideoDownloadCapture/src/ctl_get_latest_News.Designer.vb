<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctl_get_latest_news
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

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。  
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.llClose = New System.Windows.Forms.LinkLabel
        Me.llLink = New System.Windows.Forms.LinkLabel
        Me.SuspendLayout()
        '
        'Timer1
        '
        Me.Timer1.Interval = 5000
        '
        'llClose
        '
        Me.llClose.ActiveLinkColor = System.Drawing.Color.White
        Me.llClose.BackColor = System.Drawing.Color.Maroon
        Me.llClose.Dock = System.Windows.Forms.DockStyle.Right
        Me.llClose.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.llClose.LinkColor = System.Drawing.Color.White
        Me.llClose.Location = New System.Drawing.Point(458, 0)
        Me.llClose.Name = "llClose"
        Me.llClose.Size = New System.Drawing.Size(15, 15)
        Me.llClose.TabIndex = 3
        Me.llClose.TabStop = True
        Me.llClose.Text = "x"
        Me.llClose.TextAlign = System.Drawing.ContentAlignment.TopLeft
        '
        'llLink
        '
        Me.llLink.ActiveLinkColor = System.Drawing.Color.DodgerBlue
        Me.llLink.AutoEllipsis = True
        Me.llLink.Dock = System.Windows.Forms.DockStyle.Fill
        Me.llLink.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.llLink.LinkColor = System.Drawing.Color.DodgerBlue
        Me.llLink.Location = New System.Drawing.Point(0, 0)
        Me.llLink.Name = "llLink"
        Me.llLink.Size = New System.Drawing.Size(458, 15)
        Me.llLink.TabIndex = 4
        Me.llLink.TabStop = True
        Me.llLink.Text = "Video Download Capture 4.0 was released with Big improvements"
        Me.llLink.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ctl_get_latest_news
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.llLink)
        Me.Controls.Add(Me.llClose)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "ctl_get_latest_news"
        Me.Size = New System.Drawing.Size(473, 15)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents llClose As System.Windows.Forms.LinkLabel
    Friend WithEvents llLink As System.Windows.Forms.LinkLabel
End Class
