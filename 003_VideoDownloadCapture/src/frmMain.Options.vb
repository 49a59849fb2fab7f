''' <summary>The Options entry of the main window's menu.</summary>
Partial Class frmMain

    Private Sub menuOptions_Click(sender As Object, e As EventArgs) Handles menuOptions.Click
        Using frm As New frmOptions()
            frm.ShowDialog(Me)
        End Using
    End Sub

End Class
