''' <summary>
''' The track information (tags) of a recorded MP3 or WAV: title, artist, album, year, genre and
''' comment, read with ffprobe and written back through ffmpeg on Save.
''' </summary>
Public Class frmEditTrackInfo
    Inherits Form

    Private ReadOnly fullName As String
    Friend ReadOnly Tags As String() = {"title", "artist", "album", "date", "genre", "comment"}
    Friend ReadOnly Boxes As New List(Of TextBox)
    Friend WithEvents btnSave As New Button
    Private WithEvents btnCancel As New Button

    Public Sub New(ByVal fullName As String)
        Me.fullName = fullName
        Text = Lang.btnEditTrackInfo & " - " & IO.Path.GetFileName(fullName)
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        MinimizeBox = False
        StartPosition = FormStartPosition.CenterScreen
        ClientSize = New Size(340, 28 * Tags.Length + 52)
        Dim values As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        Using p As Process = Process.Start(New ProcessStartInfo("ffprobe", String.Format("-v error -show_entries format_tags -of default=nw=1 ""{0}""", fullName)) With {
                                           .UseShellExecute = False, .CreateNoWindow = True, .RedirectStandardOutput = True})
            For Each line As String In p.StandardOutput.ReadToEnd.Split(ControlChars.Lf)
                Dim eq As Integer = line.IndexOf("="c)
                If line.StartsWith("TAG:") AndAlso eq > 0 Then values(line.Substring(4, eq - 4)) = line.Substring(eq + 1).TrimEnd(ControlChars.Cr)
            Next
        End Using
        For i As Integer = 0 To Tags.Length - 1
            Dim value As String = ""
            values.TryGetValue(Tags(i), value)
            Dim box As New TextBox With {.Location = New Point(100, 12 + 28 * i), .Width = 228, .Text = value}
            Boxes.Add(box)
            Controls.Add(New Label With {.Text = Globalization.CultureInfo.InvariantCulture.TextInfo.ToTitleCase(Tags(i)) & ":", .Location = New Point(12, 15 + 28 * i), .AutoSize = True})
            Controls.Add(box)
        Next
        btnSave.Text = Lang.btnSave
        btnCancel.Text = Lang.btnCancel
        AcceptButton = btnSave
        CancelButton = btnCancel
        btnSave.Location = New Point(172, 20 + 28 * Tags.Length)
        btnCancel.Location = New Point(254, 20 + 28 * Tags.Length)
        Controls.AddRange(New Control() {btnSave, btnCancel})
    End Sub

    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        Dim temp As String = IO.Path.Combine(Config.dirTemp, "tags" & IO.Path.GetExtension(fullName))
        Dim metadata As String = String.Join(" ", Tags.Select(Function(t, i) String.Format("-metadata {0}=""{1}""", t, Boxes(i).Text.Replace("""", "'"))))
        If frmEditAudio.RewriteFile(fullName, temp, String.Format("-i ""{0}"" -map 0 -c copy -id3v2_version 3 {1} -y ""{2}""", fullName, metadata, temp)) Then DialogResult = DialogResult.OK
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Close()
    End Sub

End Class
