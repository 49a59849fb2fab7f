''' <summary>
''' Account entry panel with login and password boxes and an optional view-password row. Most text
''' properties trim what they store, and ShowViewPassword shows or hides the third row and resizes
''' the panel. ChangeLanguage relabels and re-lays out the fields, so it should run after the Lang
''' strings change. Each show/hide link toggles its own box's mask by comparing its caption with the
''' current localized strings.
''' </summary>
Public Class ctl_account

    Public Property Title() As String
        Get
            Return box.Text.Trim()
        End Get
        Set(ByVal value As String)
            box.Text = value.Trim()
        End Set
    End Property

    Public Property UserName() As String
        Get
            Return txtUser.Text
        End Get
        Set(ByVal value As String)
            txtUser.Text = value.Trim()
        End Set
    End Property

    Public Property Password() As String
        Get
            Return txtPass.Text.Trim()
        End Get
        Set(ByVal value As String)
            txtPass.Text = value.Trim()
        End Set
    End Property

    Public Property Viewpassword() As String
        Get
            Return txtViewPass.Text.Trim()
        End Get
        Set(ByVal value As String)
            value = value.Trim()
            txtViewPass.Text = value
        End Set
    End Property

    Dim _ShowViewPassword As Boolean = False
    Public Property ShowViewPassword() As Boolean
        Get
            Return _ShowViewPassword
        End Get
        Set(ByVal value As Boolean)
            _ShowViewPassword = value
            lblViewPassword.Visible = _ShowViewPassword
            txtViewPass.Visible = _ShowViewPassword
            llShowViewPass.Visible = _ShowViewPassword

            ' A height of 90 fits the third row, while 65 fits only the login and password rows.
            If _ShowViewPassword Then
                Me.Height = 90
            Else
                Me.Height = 65
            End If
        End Set
    End Property

    Public Sub ChangeLanguage()
        ' A NullChar mask means the text is showing, so the link offers to hide it, which keeps
        ' each caption in step with its mask after a language switch.
        llShowPass.Text = If(txtPass.PasswordChar = ControlChars.NullChar, Lang.optHidePassword, Lang.optShowPassword)
        llShowViewPass.Text = If(txtViewPass.PasswordChar = ControlChars.NullChar, Lang.optHidePassword, Lang.optShowPassword)
        Me.lblLogin.Text = Lang.optLogin & ":"
        Me.lblPass.Text = Lang.optPassword & ":"

        ' Boxes start 5 pixels right of the widest label, indented by the login label's left
        ' margin; labels 40, 60 and 90 wide with Left 10 give 105.
        Dim maxLeft As Integer = Math.Max(Math.Max(lblLogin.Width, lblPass.Width), lblViewPassword.Width) + 5 + lblLogin.Left
        llShowPass.Left = Me.Width - llShowPass.Width - lblLogin.Left
        llShowViewPass.Left = llShowPass.Left
        txtPass.Left = maxLeft
        txtUser.Left = maxLeft
        txtViewPass.Left = maxLeft

        ' Boxes stretch from that column to the links, which are right-aligned one label margin in
        ' from the panel edge.
        Dim _width As Integer = llShowPass.Left - txtPass.Left
        txtPass.Width = _width
        txtUser.Width = _width
        txtViewPass.Width = _width
    End Sub

    Private Sub llShowPass_LinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles llShowPass.LinkClicked
        Dim lb As LinkLabel = DirectCast(sender, LinkLabel)
        ' The caption decides the direction, so it must equal a Lang string; any other caption
        ' takes the masking branch.
        If lb.Text = Lang.optShowPassword Then
            ' An empty string converts to the null character, which turns masking off.
            txtPass.PasswordChar = ""
            lb.Text = Lang.optHidePassword
        Else
            txtPass.PasswordChar = "*"
            lb.Text = Lang.optShowPassword
        End If
    End Sub

    Private Sub llShowViewPass_LinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles llShowViewPass.LinkClicked
        Dim lb As LinkLabel = DirectCast(sender, LinkLabel)
        If lb.Text = Lang.optShowPassword Then
            txtViewPass.PasswordChar = ""
            lb.Text = Lang.optHidePassword
        Else
            txtViewPass.PasswordChar = "*"
            lb.Text = Lang.optShowPassword
        End If
    End Sub

End Class
