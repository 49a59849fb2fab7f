<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ZenvitorShare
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
        Me.toolTips = New System.Windows.Forms.ToolTip()
        Me.picStumbleupon = New System.Windows.Forms.PictureBox()
        Me.btnClose = New System.Windows.Forms.PictureBox()
        Me.picPinit = New System.Windows.Forms.PictureBox()
        Me.picLinkedIn = New System.Windows.Forms.PictureBox()
        Me.picFacebook = New System.Windows.Forms.PictureBox()
        Me.picTwitter = New System.Windows.Forms.PictureBox()
        Me.picGooglePlus = New System.Windows.Forms.PictureBox()
        CType(Me.picStumbleupon, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnClose, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picPinit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picLinkedIn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picFacebook, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picTwitter, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picGooglePlus, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'toolTips
        '
        Me.toolTips.AutoPopDelay = 5000
        Me.toolTips.InitialDelay = 300
        Me.toolTips.ReshowDelay = 100
        '
        'picStumbleupon
        '
        Me.picStumbleupon.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picStumbleupon.Image = My.Resources.Resources.share_stumbleupon__32
        Me.picStumbleupon.Location = New System.Drawing.Point(129, 2)
        Me.picStumbleupon.Name = "picStumbleupon"
        Me.picStumbleupon.Size = New System.Drawing.Size(20, 20)
        Me.picStumbleupon.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picStumbleupon.TabIndex = 18
        Me.picStumbleupon.TabStop = False
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.Image = My.Resources.Resources.share_delete_normal
        Me.btnClose.Location = New System.Drawing.Point(155, 11)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(12, 12)
        Me.btnClose.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.btnClose.TabIndex = 17
        Me.btnClose.TabStop = False
        '
        'picPinit
        '
        Me.picPinit.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picPinit.Image = My.Resources.Resources.share_pinit_32
        Me.picPinit.Location = New System.Drawing.Point(104, 2)
        Me.picPinit.Name = "picPinit"
        Me.picPinit.Size = New System.Drawing.Size(20, 20)
        Me.picPinit.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picPinit.TabIndex = 16
        Me.picPinit.TabStop = False
        '
        'picLinkedIn
        '
        Me.picLinkedIn.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picLinkedIn.Image = My.Resources.Resources.share_linkin_32
        Me.picLinkedIn.Location = New System.Drawing.Point(54, 2)
        Me.picLinkedIn.Name = "picLinkedIn"
        Me.picLinkedIn.Size = New System.Drawing.Size(20, 20)
        Me.picLinkedIn.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picLinkedIn.TabIndex = 15
        Me.picLinkedIn.TabStop = False
        '
        'picFacebook
        '
        Me.picFacebook.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picFacebook.Image = My.Resources.Resources.share_facebook_32
        Me.picFacebook.Location = New System.Drawing.Point(29, 2)
        Me.picFacebook.Name = "picFacebook"
        Me.picFacebook.Size = New System.Drawing.Size(20, 20)
        Me.picFacebook.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picFacebook.TabIndex = 14
        Me.picFacebook.TabStop = False
        '
        'picTwitter
        '
        Me.picTwitter.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picTwitter.Image = My.Resources.Resources.share_twitter_32
        Me.picTwitter.Location = New System.Drawing.Point(4, 2)
        Me.picTwitter.Name = "picTwitter"
        Me.picTwitter.Size = New System.Drawing.Size(20, 20)
        Me.picTwitter.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picTwitter.TabIndex = 13
        Me.picTwitter.TabStop = False
        '
        'picGooglePlus
        '
        Me.picGooglePlus.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picGooglePlus.Image = My.Resources.Resources.share_google_plus_32
        Me.picGooglePlus.Location = New System.Drawing.Point(79, 2)
        Me.picGooglePlus.Name = "picGooglePlus"
        Me.picGooglePlus.Size = New System.Drawing.Size(20, 20)
        Me.picGooglePlus.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picGooglePlus.TabIndex = 12
        Me.picGooglePlus.TabStop = False
        '
        'ZenvitorShare
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.picStumbleupon)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.picPinit)
        Me.Controls.Add(Me.picLinkedIn)
        Me.Controls.Add(Me.picFacebook)
        Me.Controls.Add(Me.picTwitter)
        Me.Controls.Add(Me.picGooglePlus)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "ZenvitorShare"
        Me.Size = New System.Drawing.Size(174, 24)
        CType(Me.picStumbleupon, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnClose, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picPinit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picLinkedIn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picFacebook, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picTwitter, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picGooglePlus, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents toolTips As System.Windows.Forms.ToolTip
    Friend WithEvents picStumbleupon As System.Windows.Forms.PictureBox
    Friend WithEvents btnClose As System.Windows.Forms.PictureBox
    Friend WithEvents picPinit As System.Windows.Forms.PictureBox
    Friend WithEvents picLinkedIn As System.Windows.Forms.PictureBox
    Friend WithEvents picFacebook As System.Windows.Forms.PictureBox
    Friend WithEvents picTwitter As System.Windows.Forms.PictureBox
    Friend WithEvents picGooglePlus As System.Windows.Forms.PictureBox

End Class
