Public Class frmTest
    Dim weblist As String = "E:\Zenvitor\AutoTest\weblist.txt"

    Private Sub frmTest_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim strs() As String = IO.File.ReadAllLines(weblist)
        Dim apv As New GarvoVia
        Dim sb As New Text.StringBuilder
        For Each str As String In strs
            ' "#" is removed anywhere in the line, so lines prefixed with "#" are still listed.
            str = str.Replace("#", "").Trim
            If str <> "" And str.StartsWith("http") Then
                ' A malformed address makes the Uri constructor throw and stops the load.
                Dim tmp As New Uri(str)
                Dim tmp_host As String = tmp.Host.Replace("www.", "")
                ' The output is a list of quoted hosts, each followed by a comma, including the
                ' last.
                sb.Append("""" & tmp_host & """,")
            End If
        Next
        RichTextBox1.Text() = sb.ToString

    End Sub
End Class
