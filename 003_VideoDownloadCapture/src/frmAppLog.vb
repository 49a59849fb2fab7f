''' <summary>
''' A log viewer window that either shows text handed in by the caller or, when none is given, loads
''' two log files joined by a separator line. With caller text, the Clear button is hidden and only
''' Close and Save are aligned right; in file mode, Clear is shown and also aligned. Save and Copy
''' act on whatever text is displayed.
''' </summary>
Public Class frmAppLog

    Public Sub New(Optional ByVal content As String = "")

        ' This call is required by the designer.
        InitializeComponent()

        Me.Text = App.Name
        Me.Icon = My.Resources.logo

        Me.Commform1.Title = Me.Text
        
        'translate 
        Me.btnClose.Title = Lang.btnClose
        Me.btnClear.Title = Lang.btnClear
        Me.btnSaveAs.Title = Lang.btnSave
        Me.llCopy.Text = Lang.btnCopyToClipboard

        Try

            ' An empty string selects file mode, so a caller cannot display an empty custom text.
            If content <> "" Then
                Me.rtbContent.Clear()
                Me.rtbContent.Text = content
                Me.btnClear.Visible = False
                Lang.Align2Right(Me.CommMain1, Me.btnClose, Me.btnSaveAs, Nothing, Nothing, Nothing)
            Else
                Me.btnClear.Visible = True
                Me.rtbContent.Clear()
                ' The capture log comes first, then the separator, then the general log.
                Me.rtbContent.AppendText(Tools.getStringFromFile(Config.filelogCap))
                Me.rtbContent.AppendText(vbCrLf & "###############################" & vbCrLf)
                Me.rtbContent.AppendText(Tools.getStringFromFile(Config.filelog))
                Lang.Align2Right(Me.CommMain1, Me.btnClose, Me.btnClear, Me.btnSaveAs, Nothing, Nothing)
            End If

            ' This is checked only once, at construction, so clearing the text later leaves Save
            ' and Copy enabled.
            Me.btnSaveAs.Enabled = Me.rtbContent.Text <> ""
            Me.llCopy.Enabled = Me.rtbContent.Text <> ""
        Catch ex As Exception
        End Try
    End Sub

    Private Sub btnSaveAs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSaveAs.MyClick
        Try
            Dim dlg As New SaveFileDialog
            dlg.Filter = "Text file|*.txt"
            dlg.DefaultExt = ".txt"
            ' The suggested name is the app name plus a time-based stamp, ending in .txt.
            dlg.FileName = String.Format("{0} {1}.txt", App.Name, Tools.GetAutoNameFromTime(False))
            If dlg.ShowDialog = DialogResult.OK Then
                If dlg.FileName <> "" Then IO.File.WriteAllText(dlg.FileName, Me.rtbContent.Text)
            End If
        Catch ex As Exception
            Tools.log(ex.ToString, True)
        End Try
    End Sub

    Private Sub btnClear_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClear.MyClick
        Try
            ' Only Config.filelog is emptied, so the capture log's contents reappear the next time
            ' the window opens in file mode.
            Tools.writeStringToile(Config.filelog, "")
            Me.rtbContent.Clear()
        Catch ex As Exception
            Tools.log(ex.ToString, True)
        End Try
    End Sub

    Private Sub btnClose_MyClick(sender As System.Object, e As System.EventArgs) Handles btnClose.MyClick
        Try
            Me.Close()
        Catch ex As Exception
            Tools.log(ex.ToString, True)
        End Try

    End Sub

    Private Sub llCopy_LinkClicked(sender As System.Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llCopy.LinkClicked
        Try
            ' Any failure is swallowed, so the confirmation box appears only after a successful
            ' copy.
            My.Computer.Clipboard.SetText(Me.rtbContent.Text)
            MsgBox(Lang.commCopiedToClipboard, MsgBoxStyle.Information, App.Name)
        Catch ex As Exception
        End Try
    End Sub
End Class
