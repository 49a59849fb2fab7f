' Shows a trial reminder dialog whose limitation text is chosen once in the constructor from the
' reminder type, while its other labels are localized when the form loads. Buy and Learn more both
' open the purchase flow without closing the dialog. Register opens the registration form modally
' and closes this dialog only if registration then reports success, while Later always closes it.
' Both set DialogResult OK, so the result alone does not tell them apart. Each handler logs any
' exception through Tools.log instead of letting it escape.
Partial Public Class frmReminder_Detail

    Public Sub ChangeLanguageText()
        Try
            Me.Text = Lang.trialTitle
            Commform1.Title = Me.Text
            GroupBoxBenefits.Text = Lang.Benefits & Func.MaoHao
            lblBenefits1.Text = Lang.Benefits1
            lblBenefits2.Text = Lang.Benefits2
            lblBenefits3.Text = Lang.Benefits3
            lblBenefits4.Text = Lang.Benefits4
            lblBenefits5.Text = Lang.Benefits5
            btnRegister.Title = Lang.btnRegister
            btnLater.Title = Lang.btnLater
            btnBuy.Title = Lang.btnBuyNow
            llLearnmore.Text = Lang.commLearnMore
            Lang.Align2Right(CommMain1, btnLater, btnBuy, btnRegister)
        Catch ex As Exception
            Tools.log(ex.ToString, True)
        End Try
    End Sub

    Private Sub llSupport_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llLearnmore.LinkClicked
        Try
            Tools.Buy()
        Catch ex As Exception
            Tools.log(ex.ToString, True)
        End Try
    End Sub

    Private Sub btnReg_MyClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRegister.MyClick
        Try
            frmReg.ShowDialog()
            ' Reg.Registered is read after the modal dialog returns; if registration did not
            ' succeed, the reminder stays open.
            If Reg.Registered Then
                Me.DialogResult = Windows.Forms.DialogResult.OK
            End If
        Catch ex As Exception
            Tools.log(ex.ToString, True)
        End Try
    End Sub

    Private Sub btnLater_MyClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLater.MyClick
        Try
            Me.DialogResult = Windows.Forms.DialogResult.OK
        Catch ex As Exception
            Tools.log(ex.ToString, True)
        End Try
    End Sub

    Private Sub btnOrder_MyClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBuy.MyClick
        Try
            Tools.Buy()
        Catch ex As Exception
            Tools.log(ex.ToString, True)
        End Try
    End Sub

    Sub New(ByVal reminderType As Tab)

        ' This call is required by the designer.
        InitializeComponent()
        ' Tab.Convert gets one limitation message; every other tab value shares the other.
        If reminderType = Tab.Convert Then
            lblLimitations.Text = Lang.trialLimitation2
        Else
            lblLimitations.Text = Lang.trialLimitation3
        End If

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Private Sub frmTrialReminder_Convert_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.Icon = My.Resources.logo
            ' Localized text is applied here at load, after the constructor has already set
            ' lblLimitations, which ChangeLanguageText does not touch.
            ChangeLanguageText()
            Beep()
        Catch ex As Exception
            Tools.log(ex.ToString, True)
        End Try
    End Sub

End Class
