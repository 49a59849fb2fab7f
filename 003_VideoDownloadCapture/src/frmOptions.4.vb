Partial Public Class frmOptions
    Inherits System.Windows.Forms.Form

    Private Enum testImageStatus
        Playing = 0
        Stopped = 1
    End Enum

    Private Sub cbRecordMouseCursor_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbRecordMouseCursor.CheckedChanged
        Try
            ' The link to more pointer settings is usable only while pointer recording is checked,
            ' and follows every change of the box.
            llMoreCursorSettings.Enabled = cbRecordMouseCursor.Checked
        Catch ex As Exception
            Tools.log(ex.ToString, True)
        End Try
    End Sub

    Private Sub llOpenSoundDialog_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llOpenSoundDialog.LinkClicked
        Try
            ' A failure to open the sound settings is logged and not rethrown.
            Tools.OpenSystemAudioControlPanl()
        Catch ex As Exception
            Tools.log(ex.ToString, True)
        End Try
    End Sub

End Class
