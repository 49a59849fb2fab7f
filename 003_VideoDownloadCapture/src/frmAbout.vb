Public Class frmAbout
    ''' <summary>
    ''' The cursor's position inside the form when the button went down; subtracting it keeps the
    ''' grabbed point under the cursor while dragging.
    ''' </summary>
    Private mouse_offset As Point
    ''' <summary>
    ''' Set by MouseDown and cleared by MouseUp, so MouseMove only relocates the form between the
    ''' two.
    ''' </summary>
    Private ismove As Boolean = False

    Private Sub frmMain_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseDown
        ismove = True
        mouse_offset = New Point(e.X, e.Y)
    End Sub

    Private Sub frmMain_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseUp
        ismove = False
    End Sub
    Private Sub frmMain_MouseMove(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove
        Try
            If ismove Then
                If e.Button = Windows.Forms.MouseButtons.Left Or e.Button = Windows.Forms.MouseButtons.Right Then
                    Dim newpoint As Point = Sender.findform.MousePosition()
                    ' MousePosition is in screen coordinates. For example, a press at (40,20) with
                    ' the cursor then at (500,300) moves the form to (460,280).
                    newpoint.Offset(-mouse_offset.X, -mouse_offset.Y)
                    Me.Location = newpoint
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub
    Private Sub frmAbout_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Click
        Me.Close()
    End Sub
    Private Sub frmAbout_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Try
            Me.Icon = My.Resources.logo
            Me.BackgroundImage = My.Resources.about

            If Reg.Registered Then
                ' For a public address, the Windows user name replaces the email placeholder.
                If Reg.isPublicEmail(Reg.UserEmail) Then
                    lblRegInfo.Text = Lang.regRegistredFor.Replace("[#email@email.com#]", System.Environment.UserName)
                    lblRegVersion.Text = Reg.getAppType
                Else
                    lblRegInfo.Text = Lang.regRegistredFor.Replace("[#email@email.com#]", Reg.UserEmail)
                    lblRegVersion.Text = Reg.getAppType
                End If
            Else
                lblRegInfo.Text = Lang.commUnregistered
                lblRegVersion.Text = ""
            End If
            lblWeb.Text = App.Website
            lblAppName.Text = App.Name & "  " & App.Version
            lblAppCopyright.Text = App.Copyright

            ' Right-aligns the link with a 10-pixel margin.
            lblWeb.Left = Me.Width - lblWeb.Width - 10

            If lblAppCopyright.Right > Me.Width Then
                lblAppCopyright.AutoSize = False
                lblAppCopyright.Width = Me.Width - lblAppCopyright.Left - 10
            End If

        Catch ex As Exception

        End Try
    End Sub

    Private Sub lblWeb_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblWeb.LinkClicked
        Try
            Tools.OpenWebsite(App.Website)
        Catch ex As Exception
            ' A failure to open the site is passed to Tools.log instead of propagating.
            Tools.log(ex.ToString, True)
        End Try
    End Sub
End Class
