''' <summary>
''' The audio editor of a recording: keeps Duration seconds from From on and sets their volume;
''' Save rewrites the file in its own format through ffmpeg.
''' </summary>
Public Class frmEditAudio
    Inherits Form

    Private ReadOnly fullName As String
    Friend nudFrom As New NumericUpDown With {.Location = New Point(120, 12), .DecimalPlaces = 1, .Maximum = 86400}
    Friend nudDuration As New NumericUpDown With {.Location = New Point(120, 40), .DecimalPlaces = 1, .Maximum = 86400}
    Friend nudVolume As New NumericUpDown With {.Location = New Point(120, 68), .Minimum = 0, .Maximum = 500, .Value = 100}
    Friend WithEvents btnSave As New Button With {.Location = New Point(120, 104)}
    Private WithEvents btnCancel As New Button With {.Location = New Point(204, 104)}

    Public Sub New(ByVal fullName As String)
        Me.fullName = fullName
        Text = Lang.commAudioEditor & " - " & IO.Path.GetFileName(fullName)
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        MinimizeBox = False
        StartPosition = FormStartPosition.CenterScreen
        ClientSize = New Size(300, 140)
        btnSave.Text = Lang.btnSave
        btnCancel.Text = Lang.btnCancel
        AcceptButton = btnSave
        CancelButton = btnCancel
        Controls.AddRange(New Control() {New Label With {.Text = Lang.commFrom & " (s):", .Location = New Point(12, 14)}, nudFrom,
                                         New Label With {.Text = Lang.commDuration & " (s):", .Location = New Point(12, 42)}, nudDuration,
                                         New Label With {.Text = "Volume (%):", .Location = New Point(12, 70)}, nudVolume, btnSave, btnCancel})
        Dim ms As Double
        If Double.TryParse(New MediaInfoWrapper.MediaInfo(fullName).General(0).PlayTime, ms) Then nudDuration.Value = CDec(Math.Round(ms / 1000, 1))
    End Sub

    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        Dim temp As String = IO.Path.Combine(Config.dirTemp, "edit" & IO.Path.GetExtension(fullName))
        Dim args As String = String.Format(Globalization.CultureInfo.InvariantCulture, "-ss {0} -t {1} -i ""{2}"" -af volume={3} -map_metadata 0 -y ""{4}""",
                                           nudFrom.Value, nudDuration.Value, fullName, nudVolume.Value / 100D, temp)
        If RewriteFile(fullName, temp, args) Then DialogResult = DialogResult.OK
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Close()
    End Sub

    ''' <summary>
    ''' Runs ffmpeg (ZenvitorAC.dll next to the program, else ffmpeg) writing temp, then puts temp in place
    ''' of the file; when ffmpeg fails the user is told and the file stays as it was.
    ''' </summary>
    Friend Shared Function RewriteFile(ByVal fullName As String, ByVal temp As String, ByVal arguments As String) As Boolean
        Dim tool As String = IO.Path.Combine(Application.StartupPath, Func.FFMpegName)
        Using p As Process = Process.Start(New ProcessStartInfo(If(IO.File.Exists(tool), tool, "ffmpeg"), "-loglevel error " & arguments) With {.UseShellExecute = False, .CreateNoWindow = True})
            p.WaitForExit()
            If p.ExitCode <> 0 Then
                Tools.MsgBox.Show(Lang.commFileIncorrect.Replace("[#FileName#]", IO.Path.GetFileName(fullName)), MsgboxType.Critical, False)
                Return False
            End If
        End Using
        IO.File.Copy(temp, fullName, True)
        IO.File.Delete(temp)
        Return True
    End Function

End Class
