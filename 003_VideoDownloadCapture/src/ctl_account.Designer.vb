<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctl_account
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
        Me.box = New System.Windows.Forms.GroupBox()
        Me.llShowViewPass = New System.Windows.Forms.LinkLabel()
        Me.txtViewPass = New System.Windows.Forms.TextBox()
        Me.lblViewPassword = New System.Windows.Forms.Label()
        Me.llShowPass = New System.Windows.Forms.LinkLabel()
        Me.txtUser = New System.Windows.Forms.TextBox()
        Me.txtPass = New System.Windows.Forms.TextBox()
        Me.lblLogin = New System.Windows.Forms.Label()
        Me.lblPass = New System.Windows.Forms.Label()
        Me.box.SuspendLayout()
        Me.SuspendLayout()
        '
        'box
        '
        Me.box.Controls.Add(Me.llShowViewPass)
        Me.box.Controls.Add(Me.txtViewPass)
        Me.box.Controls.Add(Me.lblViewPassword)
        Me.box.Controls.Add(Me.llShowPass)
        Me.box.Controls.Add(Me.txtUser)
        Me.box.Controls.Add(Me.txtPass)
        Me.box.Controls.Add(Me.lblLogin)
        Me.box.Controls.Add(Me.lblPass)
        Me.box.Dock = System.Windows.Forms.DockStyle.Fill
        Me.box.Location = New System.Drawing.Point(0, 0)
        Me.box.Name = "box"
        Me.box.Size = New System.Drawing.Size(461, 90)
        Me.box.TabIndex = 5
        Me.box.TabStop = False
        Me.box.Text = "YouTube"
        '
        'llShowViewPass
        '
        Me.llShowViewPass.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.llShowViewPass.AutoSize = True
        Me.llShowViewPass.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.llShowViewPass.Location = New System.Drawing.Point(390, 67)
        Me.llShowViewPass.Name = "llShowViewPass"
        Me.llShowViewPass.Size = New System.Drawing.Size(34, 13)
        Me.llShowViewPass.TabIndex = 7
        Me.llShowViewPass.TabStop = True
        Me.llShowViewPass.Text = "Show"
        '
        'txtViewPass
        '
        Me.txtViewPass.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtViewPass.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtViewPass.Location = New System.Drawing.Point(120, 63)
        Me.txtViewPass.Name = "txtViewPass"
        Me.txtViewPass.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtViewPass.Size = New System.Drawing.Size(253, 20)
        Me.txtViewPass.TabIndex = 6
        '
        'lblViewPassword
        '
        Me.lblViewPassword.AutoSize = True
        Me.lblViewPassword.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblViewPassword.Location = New System.Drawing.Point(29, 66)
        Me.lblViewPassword.Name = "lblViewPassword"
        Me.lblViewPassword.Size = New System.Drawing.Size(82, 13)
        Me.lblViewPassword.TabIndex = 5
        Me.lblViewPassword.Text = "View Password:"
        '
        'llShowPass
        '
        Me.llShowPass.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.llShowPass.AutoSize = True
        Me.llShowPass.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.llShowPass.Location = New System.Drawing.Point(390, 45)
        Me.llShowPass.Name = "llShowPass"
        Me.llShowPass.Size = New System.Drawing.Size(34, 13)
        Me.llShowPass.TabIndex = 4
        Me.llShowPass.TabStop = True
        Me.llShowPass.Text = "Show"
        '
        'txtUser
        '
        Me.txtUser.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtUser.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtUser.Location = New System.Drawing.Point(120, 19)
        Me.txtUser.Name = "txtUser"
        Me.txtUser.Size = New System.Drawing.Size(253, 20)
        Me.txtUser.TabIndex = 2
        '
        'txtPass
        '
        Me.txtPass.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtPass.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtPass.Location = New System.Drawing.Point(120, 41)
        Me.txtPass.Name = "txtPass"
        Me.txtPass.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPass.Size = New System.Drawing.Size(253, 20)
        Me.txtPass.TabIndex = 3
        '
        'lblLogin
        '
        Me.lblLogin.AutoSize = True
        Me.lblLogin.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblLogin.Location = New System.Drawing.Point(29, 21)
        Me.lblLogin.Name = "lblLogin"
        Me.lblLogin.Size = New System.Drawing.Size(61, 13)
        Me.lblLogin.TabIndex = 0
        Me.lblLogin.Text = "User name:"
        '
        'lblPass
        '
        Me.lblPass.AutoSize = True
        Me.lblPass.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblPass.Location = New System.Drawing.Point(29, 44)
        Me.lblPass.Name = "lblPass"
        Me.lblPass.Size = New System.Drawing.Size(56, 13)
        Me.lblPass.TabIndex = 1
        Me.lblPass.Text = "Password:"
        '
        'ctl_account
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.box)
        Me.Name = "ctl_account"
        Me.Size = New System.Drawing.Size(461, 90)
        Me.box.ResumeLayout(False)
        Me.box.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents box As System.Windows.Forms.GroupBox
    Private WithEvents llShowPass As System.Windows.Forms.LinkLabel
    Private WithEvents txtUser As System.Windows.Forms.TextBox
    Private WithEvents txtPass As System.Windows.Forms.TextBox
    Private WithEvents lblLogin As System.Windows.Forms.Label
    Private WithEvents lblPass As System.Windows.Forms.Label
    Private WithEvents llShowViewPass As System.Windows.Forms.LinkLabel
    Private WithEvents txtViewPass As System.Windows.Forms.TextBox
    Private WithEvents lblViewPassword As System.Windows.Forms.Label

End Class
