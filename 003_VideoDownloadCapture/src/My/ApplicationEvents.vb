Namespace My
    ''' <summary>
    ''' One copy of the program runs at a time: a second start ends here, before any window opens
    ''' (SingleInstance's named mutex; under Mono it is seen only inside one process).
    ''' </summary>
    Partial Friend Class MyApplication

        Private Sub MyApplication_Startup(sender As Object, e As ApplicationServices.StartupEventArgs) Handles Me.Startup
            If Not SingleInstance.CreateMutex() Then
                Tools.log("Another instance is running", True)
                e.Cancel = True
            End If
        End Sub

        Private Sub MyApplication_Shutdown(sender As Object, e As EventArgs) Handles Me.Shutdown
            SingleInstance.ReleaseMutex()
        End Sub

    End Class
End Namespace
