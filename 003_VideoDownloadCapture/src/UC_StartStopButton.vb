''' <summary>
''' Shows a clickable label on a background image that switches among three resource images as the
''' mouse enters, presses, leaves or releases. Handlers are attached to both the control and its
''' label, so either surface reacts. A click on either raises MyClick with no arguments. There is no
''' enabled check, and Title only trims the text without resizing anything.
''' </summary>
Public Class UC_StartStopButton

    Public Event MyClick()

    Public Sub New()
        InitializeComponent()
    End Sub

    Public Property Title() As String
        Get
            Return lblTitle.Text.Trim
        End Get
        Set(ByVal value As String)
            lblTitle.Text = value.Trim
        End Set
    End Property

    Private Sub UC_StartStopButton_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown, lblTitle.MouseDown
        Me.BackgroundImage = My.Resources.convert_bt_a3
    End Sub

    Private Sub UC_StartStopButton_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.MouseEnter, lblTitle.MouseEnter
        Me.BackgroundImage = My.Resources.convert_bt_a2
    End Sub

    Private Sub UC_StartStopButton_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.MouseLeave, lblTitle.MouseLeave
        Me.BackgroundImage = My.Resources.convert_bt_a1
    End Sub

    Private Sub UC_StartStopButton_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseUp, lblTitle.MouseUp
        Me.BackgroundImage = My.Resources.convert_bt_a1
    End Sub

    Private Sub lblTitle_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblTitle.Click, Me.Click
        RaiseEvent MyClick()
    End Sub
End Class
