''' <summary>
''' Closes itself when Later is clicked and sets its window icon from the logo resource on load,
''' passing any exception's text to log rather than letting it escape.
''' </summary>
Public Class frmFirefoxConfigurationInstructions
    ''' <summary>
    ''' Bound to the button's MyClick event, not the standard Click event.
    ''' </summary>
    Private Sub btnLater_MyClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLater.MyClick
        Try
            Me.Close()
        Catch ex As Exception
            log(ex.ToString, True)
        End Try
    End Sub
    Private Sub frmFirefoxConfigurationInstructions_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.Icon = My.Resources.Resources.logo
        Catch ex As Exception
            log(ex.ToString, True)
        End Try
    End Sub
End Class
