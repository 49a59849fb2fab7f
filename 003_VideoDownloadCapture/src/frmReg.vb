' Shows the license state in one dialog and lets the user register with an email address and
' license code. On load the form calls ShowInfo and then ChangeLanguageText. ShowInfo reads
' Reg.Registered and shows either the thank-you panel or the input panel, and sets the buttons to
' match. ChangeLanguageText then fills in the translated captions. A successful registration calls
' ShowInfo again to rebuild the view, and the change-code link swaps back to the input panel
' without touching Reg.
Imports VideoDownloadCapture.Tools
Public Class frmReg
#Region "Change text according to language"
    Public Sub ChangeLanguageText()

        lblDesc.Text = Lang.regTips
        lblTechSupport.Text = Lang.commTechnicalSupport + MaoHao
        Lang.Layout(lblTechSupport, llsupportEmail, Nothing, Nothing, Nothing, Nothing)

        llChangecode.Text = Lang.btnChangeLicense
        ' Runs after the captions are set, so the alignment works on the translated text.
        Lang.Align2Right(lblDesc, llChangecode, Nothing, Nothing, Nothing, Nothing)

        GroupBoxUnRegistered.Text = Lang.regNote
        GroupBoxRegisteredInfo.Text = Lang.regThankYou

        lblEmail.Text = Lang.regEmailAddress + MaoHao
        lblLicense.Text = Lang.regLicenseCode + MaoHao
        btnRegister.Title = Lang.btnRegister
        btnBuyNow.Title = Lang.btnBuyNow
        ' Because Load calls this after ShowInfo, this title wins on first display: an
        ' unregistered form shows the evaluate caption rather than the later caption set by
        ' ShowInfo.
        If (Reg.Registered) Then
            btnOK.Title = Lang.btnOK
        Else
            btnOK.Title = Lang.btnEvaluate
        End If
        Lang.Align2Right(CommMain1, btnOK, btnBuyNow, btnRegister, picLoading, Nothing)
    End Sub
#End Region
    ''' <summary>
    ''' Shows current license status information. If it's registered, then hides the ordering and registering button, also shows a thank-you text;
    ''' Otherwise, shows ordering and registering button, also shows the license input fields.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ShowInfo()
        Try
            ' The form title is chosen separately from the panel switch below, and both branches
            ' set it again.
            If (Reg.Registered) Then
                Me.Text = Lang.commRegistered
            Else
                Me.Text = Lang.commUnregistered
            End If
            Commform1.Title = Me.Text
            If (Reg.Registered) Then
                GroupBoxUnRegistered.Visible = False
                GroupBoxRegisteredInfo.Visible = True
                ' Both group boxes share one spot, so whichever is visible appears in the same
                ' place.
                GroupBoxRegisteredInfo.Location = GroupBoxUnRegistered.Location

                Me.Text = Lang.commRegistered
                ' The email placeholder in the translated text is replaced by the registered
                ' address, and the app type goes on a second line.
                lblregInfo.Text = Lang.regRegistredFor.Replace("[#email@email.com#]", Reg.UserEmail) + vbCrLf + Reg.getAppType
                btnRegister.Visible = False
                btnBuyNow.Visible = False
                btnOK.Title = Lang.btnOK
                llChangecode.Visible = True

                ' Both Enter and Esc close the dialog once registered.
                Me.CancelButton = btnOK
                Me.AcceptButton = btnOK
            Else
                txtEmail.Text = ""
                txtLicense.Text = ""
                GroupBoxUnRegistered.Visible = True
                GroupBoxRegisteredInfo.Visible = False
                GroupBoxRegisteredInfo.Location = GroupBoxUnRegistered.Location

                Me.Text = Lang.commUnregistered
                btnRegister.Visible = True
                btnBuyNow.Visible = True
                btnOK.Title = Lang.btnLater
                llChangecode.Visible = False
                ' When unregistered, Esc closes the dialog and Enter triggers registration.
                Me.CancelButton = btnOK
                Me.AcceptButton = btnRegister
            End If
        Catch ex As Exception
            ' Errors are only logged, so a failure leaves the form open in whatever state it had
            ' reached.
            Tools.log(ex.ToString, True)
        End Try
    End Sub

    Private Sub frmRigistration_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try

            ' Owner and icon are set before ShowInfo and ChangeLanguageText, which then set the
            ' panels and captions.
            Me.Owner = My.Forms.frmMain
            Me.Icon = My.Resources.logo

            llsupportEmail.Text = App.SupportEmail

            ShowInfo()
            ChangeLanguageText()
        Catch ex As Exception
            Tools.log(ex.ToString, True)
        End Try
    End Sub
    Private Sub llsupportEmail_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llsupportEmail.LinkClicked
        Try
            ' The support address is passed to the system handler as a mailto link.
            Tools.OpenWebsite("mailto:" + App.SupportEmail)
        Catch ex As Exception
            Tools.log(ex.ToString, True)
        End Try
    End Sub
    Private Sub btnRegister_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRegister.MyClick
        Try
            Dim email As String = txtEmail.Text.Trim
            Dim license As String = txtLicense.Text.Trim
            ' For example, an empty email fails the first test. A well-formed address is still
            ' rejected if Reg.isPublicEmail flags it. Either way no license check is made.
            If Not (email <> "" AndAlso Tools.IsValidEmail(email, 255)) OrElse Reg.isPublicEmail(email) Then '输入的邮箱如果不是一个有效地址或者是public email
                Tools.MsgBox.Show(Lang.regInvalidEmail.Replace("[#NewLine#]", vbCrLf), MsgboxType.Critical, False)
                Exit Sub
            End If

            ' On success, ShowInfo re-reads Reg.Registered to switch to the thank-you view. On
            ' failure, the inputs stay as typed.
            If (Reg.Verify(email, license) = False) Then
                Tools.MsgBox.Show(Lang.regInvalidLicense.Replace("[#AppName#]", App.Name), MsgboxType.Critical, False)
            Else
                ShowInfo()
            End If
        Catch ex As Exception
            Tools.log(ex.ToString, True)
        End Try
    End Sub

    Private Sub btnBuyNow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBuyNow.MyClick
        Try
            Tools.Buy()
        Catch ex As Exception
            Tools.log(ex.ToString, True)
        End Try
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.MyClick
        Try
            Me.Close()
        Catch ex As Exception
            Tools.log(ex.ToString, True)
        End Try
    End Sub

    Private Sub llChangecode_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llChangecode.LinkClicked
        Try

            ' This only swaps the visible panel and buttons. It leaves Reg, the form title and the
            ' accept/cancel buttons as they were.
            txtEmail.Text = ""
            txtLicense.Text = ""
            GroupBoxUnRegistered.Visible = True
            GroupBoxRegisteredInfo.Visible = False
            GroupBoxRegisteredInfo.Location = GroupBoxUnRegistered.Location
            btnRegister.Visible = True
            btnBuyNow.Visible = True
            btnOK.Title = Lang.btnLater
        Catch ex As Exception
            Tools.log(ex.ToString, True)
        End Try
    End Sub
End Class
