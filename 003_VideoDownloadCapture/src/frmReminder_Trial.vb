''' <summary>
''' Shows a trial reminder that reports the days left and can lock the Evaluate button behind a
''' countdown before the user may continue. The constructor decides whether the countdown runs. Load
''' fills in localized text through ChangeLanguageText, plays a sound and, once the trial has
''' expired, marks the window closable. The countdown field is shared: ChangeLanguageText shows its
''' starting value on the button, and the timer decrements it and unlocks the button at zero.
''' Evaluate sets the dialog result for the caller, and Register closes the form after a successful
''' registration.
''' </summary>
Public Class frmReminder_Trial

    ''' <summary>
    ''' Seconds still to wait before Evaluate unlocks; while counting down it is shown as the button
    ''' title.
    ''' </summary>
    Private countdownSeconds As Integer = 5
    Private countdownEnabled As Boolean = False

    Public Sub New(ByVal enableCountDown As Boolean)
        InitializeComponent()
        ' The designer gives Evaluate the Cancel result (it is also the CancelButton), which closed
        ' the reminder even while the button is locked; its click handler sets the result instead.
        btnEvaluate.DialogResult = DialogResult.None

        countdownSeconds = 5
        countdownEnabled = enableCountDown
        ' The timer starts at construction, before Load, so the first tick can arrive soon after
        ' the form is shown.
        timerCountdown.Enabled = enableCountDown
    End Sub

    Private Sub ChangeLanguageText()
        Try
            ' The same filled-in string goes to the label and the title bar; with 12 days left,
            ' the title reads the trial title followed by "( ...12... )".
            Dim daysLeft As String = Lang.trialDaysLeft.Replace("[#Number#]", Reg.DaysLeft)
            lblDaysLeft.Text = daysLeft
            If Reg.DaysLeft > 0 Then
                Me.Text = Lang.trialTitle & " ( " & daysLeft & " )"
                GroupBoxLimit.Text = Lang.trialLimitedOfTrialVersion

                ' While counting down, the button shows the seconds left instead of its caption.
                If countdownEnabled = True Then
                    btnEvaluate.Enabled = False
                    btnEvaluate.Title = countdownSeconds.ToString
                Else
                    btnEvaluate.Enabled = True
                    btnEvaluate.Title = Lang.btnEvaluate
                End If

                lblExpireDesc.Text = Lang.trialLimitation5.Replace("[#Number#]", Reg.DaysLeft)
            Else
                Me.Text = Lang.trialExpired
                GroupBoxLimit.Text = Lang.trialExpired

                lblExpireDesc.Text = Lang.trialExpiredDesc.Replace("[#AppName#]", App.Name)
                ' No countdown once expired: the button closes the reminder at once.
                timerCountdown.Enabled = False
                btnEvaluate.Enabled = True
                btnEvaluate.Title = Lang.btnClose

            End If

            Commform1.Title = Me.Text

            GroupBoxBenefits.Text = Lang.Benefits
            lblBenefits1.Text = Lang.Benefits1
            lblBenefits2.Text = Lang.Benefits2
            lblBenefits3.Text = Lang.Benefits3
            lblBenefits4.Text = Lang.Benefits4
            lblBenefits5.Text = Lang.Benefits5
            llLearMore.Text = Lang.commLearnMore

            btnRegister.Title = Lang.btnRegister
            btnOrder.Title = Lang.btnBuyNow

            Lang.Align2Right(g, btnEvaluate, btnOrder, btnRegister, Nothing, Nothing)

            ' Centres the label in g; with g 400 wide and the label 160 wide, Left = 120.
            lblDaysLeft.Left = CInt((g.Width - lblDaysLeft.Width) / 2)
        Catch ex As Exception
            log(ex.ToString, True)
        End Try
    End Sub

    Private Sub Me_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            ChangeLanguageText()
            Me.Icon = My.Resources.Resources.logo
            If Reg.DaysLeft > 0 Then
                Tools.PlaySound.Question()
            Else
                Commform1.CanClose = True
                Tools.PlaySound.Critical()
            End If
            Activate()
        Catch ex As Exception
            log(ex.ToString, True)
        End Try
    End Sub

    Private Sub btnEvaluate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEvaluate.MyClick
        Try
            ' Setting DialogResult closes a form shown with ShowDialog; an expired trial closes
            ' with Cancel, so the caller does not go on.
            Me.DialogResult = If(Reg.DaysLeft > 0, DialogResult.OK, DialogResult.Cancel)
        Catch ex As Exception
            log(ex.ToString, True)
        End Try
    End Sub

    Private Sub btnBuy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOrder.MyClick
        Try
            Tools.Buy()
        Catch ex As Exception
            log(ex.ToString, True)
        End Try
    End Sub

    Private Sub llLearMore_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llLearMore.LinkClicked
        Try

            Tools.Buy()

        Catch ex As Exception
            log(ex.ToString, True)
        End Try

    End Sub

    Private Sub btnRegister_MyClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRegister.MyClick
        Try
            ' ShowDialog blocks, so Registered is checked only after the registration form closes;
            ' if registration did not succeed, the reminder stays open.
            frmReg.ShowDialog()
            If Reg.Registered Then
                Me.Close()
            End If
        Catch ex As Exception
            log(ex.ToString, True)
        End Try
    End Sub

    Private Sub timerCountdown_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timerCountdown.Tick

        ' Decrements before it checks, so the first tick shows 4 and the button unlocks on the
        ' fifth; the timer stops at zero, so the count never goes negative.
        countdownSeconds -= 1

        If countdownSeconds = 0 Then
            btnEvaluate.Title = Lang.btnEvaluate
            timerCountdown.Enabled = False
            btnEvaluate.Enabled = True
        Else
            btnEvaluate.Enabled = False
            btnEvaluate.Title = countdownSeconds.ToString
        End If

    End Sub
End Class
