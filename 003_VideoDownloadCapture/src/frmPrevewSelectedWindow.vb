Public Class frmPrevewSelectedWindow

    Public Sub New(ByVal img As Image)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Try
            PictureBox1.Image = img

        Catch ex As Exception
            log(ex.ToString,True)
        End Try

    End Sub

    Private Sub frmPrevewSelectedWindow_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.Icon = My.Resources.logo
            ' Size counts the border and title bar, so Zoom shrinks the image a little. A Nothing
            ' image throws here and is logged.
            Size = New Size(PictureBox1.Image.Width, PictureBox1.Image.Height)
        Catch ex As Exception
            log(ex.ToString,True)
        End Try
    End Sub
End Class
