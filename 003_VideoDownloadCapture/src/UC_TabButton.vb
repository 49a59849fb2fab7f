' Draws a selectable tab from a background image plus left and right edge pictures. Checked picks
' the look: tab_bg_normal images with white text when set, and tab_bg_down images with pale blue
' text when cleared. Unchecked tabs show hover images while under the pointer. Nothing here clears
' Checked, so that is left to the code that groups the tabs.
#Region " Imports "

Imports System.Drawing
Imports System.Windows.Forms

#End Region

<System.ComponentModel.DefaultEvent("Click")> _
<System.ComponentModel.DefaultProperty("Checked")> _
Public Class UC_TabButton

    Private _checked As Boolean = False

    Public Event Click(ByVal sender As Object, ByVal e As System.EventArgs)

    Public Sub New()
        InitializeComponent()
    End Sub

    Public Property Title() As String
        Get
            Return lblTitle.Text.Trim
        End Get
        Set(ByVal value As String)
            Me.SuspendLayout()

            ' The text is measured in llWidth first. A width under 100 gives a fixed 140;
            ' otherwise 40 is added, so a width of 120 gives 160.
            llWidth.Text = value.Trim
            If llWidth.Width < 100 Then
                Me.Width = 140
            Else
                Me.Width = llWidth.Width + 40
            End If

            lblTitle.Text = value.Trim
            lblTitle.Top = (Me.Height - lblTitle.Height) / 2
            Me.ResumeLayout()
        End Set
    End Property

    Public Property Checked() As Boolean
        Get
            Return _checked
        End Get
        Set(ByVal value As Boolean)
            _checked = value
            If _checked Then
                myMouseDown()
            Else
                myMouseLeave()
            End If
        End Set
    End Property

    ''' <summary>
    ''' Leaves the caption color unchanged. Only unchecked tabs reach this method, so the pale blue
    ''' text stays.
    ''' </summary>
    Private Sub myMouseEnter()
        Me.BackgroundImage = My.Resources.tab_bg_hover_bg
        PicLeft.Image = My.Resources.tab_bg_hover_left
        PicRight.Image = My.Resources.tab_bg_hover_right
    End Sub

    Private Sub myMouseLeave()
        Me.BackgroundImage = My.Resources.tab_bg_down_bg
        PicLeft.Image = My.Resources.tab_bg_down_left
        PicRight.Image = My.Resources.tab_bg_down_right

        lblTitle.ForeColor = System.Drawing.Color.FromArgb(212, 236, 249)
    End Sub

    Private Sub myMouseDown()
        Me.BackgroundImage = My.Resources.tab_bg_normal_bg
        PicLeft.Image = My.Resources.tab_bg_normal_left
        PicRight.Image = My.Resources.tab_bg_normal_right

        lblTitle.ForeColor = Color.White
    End Sub

    Private Sub UC_TabButton_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown, PicLeft.MouseDown, PicRight.MouseDown, lblTitle.MouseDown
        ' Click fires only on the change from unchecked to checked, so pressing the tab that is
        ' already selected does nothing.
        If Not Me.Checked Then
            Me.Checked = True
            RaiseEvent Click(Me, e)
        End If
    End Sub

    Private Sub UC_TabButton_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.MouseEnter, PicLeft.MouseEnter, PicRight.MouseEnter, lblTitle.MouseEnter
        If Not Me.Checked Then
            myMouseEnter()
        End If
    End Sub

    Private Sub UC_TabButton_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.MouseLeave, PicLeft.MouseLeave, PicRight.MouseLeave, lblTitle.MouseLeave
        If Not Me.Checked Then
            myMouseLeave()
        End If
    End Sub

End Class
