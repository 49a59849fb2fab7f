''' <summary>
''' Runs a confirmation countdown that ends the application unless the user cancels. Load localizes
''' the caption and buttons, resets the counter to 10 and beeps. Each timer tick lowers the counter
''' and writes it into the localized message in place of "[#10#]". The label therefore first shows 9
''' and shows 1 after the ninth tick. The tenth tick stops the timer, hides the form and calls
''' frmMain.ExitApplication(True). The shutdown button takes that same path at once. Cancel closes
''' the form, and the closing handler disables the timer so no later tick can exit. Every handler
''' logs exceptions instead of rethrowing them.
''' </summary>
Public Class frmShutdownTips

    Private shutdown_count As Short = 10
    Private Sub frmRecordingStartTips_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try

            Me.Icon = My.Resources.logo
            Me.Text = Lang.commConfirmation
            Commform1.Title = Me.Text

            btnCancel.Title = Lang.btnCancel
            btnShutdown.Title = Lang.btnShutDown

            Lang.Align2Right(CommMain1, btnCancel, btnShutdown)

            shutdown_count = 10
            Beep()
        Catch ex As Exception
            Tools.log(ex.ToString, True)
        End Try
    End Sub

    Private Sub frmRecordingStartTips_Closing(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.FormClosing
        Try
            Timer1.Enabled = False
        Catch ex As Exception
            Tools.log(ex.ToString, True)
        End Try
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Try
            shutdown_count -= 1
            If shutdown_count = 0 Then
                Timer1.Enabled = False
                Me.Hide()
                frmMain.ExitApplication(True)
            Else
                lblContent.Text = Lang.commShutdownTips.Replace("[#10#]", shutdown_count)
            End If

        Catch ex As Exception
            Tools.log(ex.ToString, True)
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.MyClick
        Try
            Me.Close()
        Catch ex As Exception
            Tools.log(ex.ToString, True)
        End Try
    End Sub

    Private Sub btnShutdown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShutdown.MyClick
        Try
            Timer1.Enabled = False
            Me.Hide()
            frmMain.ExitApplication(True)
        Catch ex As Exception
            Tools.log(ex.ToString, True)
        End Try
    End Sub
End Class
