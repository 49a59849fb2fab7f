''' <summary>
''' Takes several URLs, one a line; Urls holds the non-empty lines once each.
''' </summary>
Public Class frmAddBatchUrls
    Inherits System.Windows.Forms.Form

    Private Commform1 As New commform
    Private CommMain1 As New commMain
    Friend txtUrls As New TextBox
    Friend WithEvents btnOK As New UC_Button
    Friend WithEvents btnCancel As New UC_Button

    Public ReadOnly Property Urls As String()
        Get
            Dim list As New List(Of String)
            For Each line As String In txtUrls.Lines
                If line.Trim <> "" AndAlso Not list.Contains(line.Trim) Then list.Add(line.Trim)
            Next
            Return list.ToArray
        End Get
    End Property

    Public Sub New()
        Me.Text = App.Name
        Me.Icon = My.Resources.logo
        Me.FormBorderStyle = FormBorderStyle.None
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.BackColor = Color.FromArgb(195, 227, 239)
        Me.Font = New Font("Tahoma", 8.25!)
        Me.ClientSize = New Size(520, 330)
        With txtUrls
            .Multiline = True
            .ScrollBars = ScrollBars.Both
            .WordWrap = False
            .BorderStyle = BorderStyle.None
            .Bounds = New Rectangle(20, 40, 480, 240)
        End With
        CommMain1.Bounds = New Rectangle(12, 30, 496, 258)
        btnOK.Title = Lang.btnOK
        btnCancel.Title = Lang.btnCancel
        btnOK.Location = New Point(520 - 12 - btnOK.Width - btnCancel.Width - 6, 296)
        btnCancel.Location = New Point(520 - 12 - btnCancel.Width, 296)
        Commform1.Form = Me
        Commform1.Dock = DockStyle.Fill
        Commform1.ShowMaxButton = False
        Commform1.ShowMinButton = False
        Commform1.ShowHelpButton = False
        Commform1.ShowResizeButton = False
        Commform1.Title = Lang.menuAddBatchUrls
        Me.Controls.AddRange(New Control() {btnOK, btnCancel, txtUrls, CommMain1, Commform1})
        Me.CancelButton = btnCancel
    End Sub

    Private Sub btnOK_MyClick(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.MyClick
        Me.DialogResult = If(Urls.Length > 0, DialogResult.OK, DialogResult.Cancel)
    End Sub

    Private Sub btnCancel_MyClick(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.MyClick
        Me.DialogResult = DialogResult.Cancel
    End Sub
End Class
