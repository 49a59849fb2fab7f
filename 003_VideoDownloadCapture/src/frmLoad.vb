''' <summary>
''' The splash screen that the application framework shows while the main window loads.
''' </summary>
Public Class frmLoad

    Private Sub frmLoad_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.BackgroundImage = My.Resources.start_page
        Me.Text = App.ReportAppName
        lblVersion.Text = App.Version
    End Sub

End Class
