''' <summary>
''' The duration filter of the search panel: a drop-down of GarvoVia.SearchVideoDuration.
''' </summary>
Public Class ctl_search_duration
    Inherits System.Windows.Forms.UserControl

    Public Event SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)
    Private WithEvents cmbDuration As New ComboBox

    Public Sub New()
        cmbDuration.DropDownStyle = ComboBoxStyle.DropDownList
        cmbDuration.Dock = DockStyle.Fill
        Me.Controls.Add(cmbDuration)
        ChangeLanguageText()
    End Sub

    Public Sub ChangeLanguageText()
        Dim index As Integer = cmbDuration.SelectedIndex
        cmbDuration.Items.Clear()
        cmbDuration.Items.AddRange(New Object() {GarvoVia.SearchVideoDuration.Any, GarvoVia.SearchVideoDuration.Short, GarvoVia.SearchVideoDuration.Medium, GarvoVia.SearchVideoDuration.Long})
        cmbDuration.SelectedIndex = Math.Max(index, 0)
    End Sub

    Public Property VideoDuration As GarvoVia.SearchVideoDuration
        Get
            Return CType(cmbDuration.SelectedIndex, GarvoVia.SearchVideoDuration)
        End Get
        Set(ByVal value As GarvoVia.SearchVideoDuration)
            cmbDuration.SelectedIndex = CInt(value)
        End Set
    End Property

    Private Sub cmbDuration_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbDuration.SelectedIndexChanged
        RaiseEvent SelectedIndexChanged(Me, e)
    End Sub
End Class
