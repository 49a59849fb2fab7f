' Draws a fixed-height button whose background image and border color follow the mouse state and
' an enabled flag, with the caption in a centered label. Mouse handlers on the control and its
' label record the state in mStatus and invalidate, and the Paint handler reads mStatus and
' Enabled to choose the image and color. MyClick fires only while Enabled is True.
#Region " Imports "

Imports System.Drawing.Drawing2D
Imports System.Drawing
Imports System.Windows.Forms

#End Region

<System.ComponentModel.DefaultEvent("MyClick")> _
<System.ComponentModel.DefaultProperty("Title")> _
Public Class UC_Button

    Private _image_normal As Image = My.Resources.button_normal_bg
    Private _image_hover As Image = My.Resources.button_hover_bg
    Private _image_down As Image = My.Resources.button_mousedown_bg
    Private _image_disable As Image = My.Resources.button_disable_bg

    Private _color_normal As Color = Color.FromArgb(83, 157, 193)
    Private _color_hover As Color = Color.FromArgb(131, 197, 229)
    Private _color_down As Color = Color.FromArgb(82, 158, 196)

    Private _title As String
    Private _enabled As Boolean = True

    Private mStatus As New mouseStatus

    Public Event MyClick(ByVal sender As Object, ByVal e As System.EventArgs)

    Public Sub New()

        MyBase.New()

        Me.InitializeComponent()

        ' User painting with double buffering lets the Paint handler draw the whole surface
        ' without flicker, and ResizeRedraw repaints after each size change made by Title.
        SetStyle(ControlStyles.AllPaintingInWmPaint, True)
        SetStyle(ControlStyles.UserPaint, True)
        SetStyle(ControlStyles.OptimizedDoubleBuffer, True)
        SetStyle(ControlStyles.ResizeRedraw, True)

    End Sub


    Public Property Title() As String
        Get
            Return lblTitle.Text.Trim
        End Get
        Set(ByVal value As String)
            lblTitle.Text = value.Trim

            ' Width is the label's width after the new text, floored at 60, plus 14 of padding, so
            ' a 40-pixel label gives 74 and a 100-pixel label gives 114. The height expression
            ' always works out to 25.
            Dim newWidth As Integer = lblTitle.Width
            If newWidth < 60 Then newWidth = 60
            Me.Width = newWidth + 14
            Me.Height = lblTitle.Height + (25 - lblTitle.Height)
            lblTitle.Left = (Me.Width - lblTitle.Width) / 2
            lblTitle.Top = (Me.Height - lblTitle.Height) / 2

        End Set
    End Property

    ''' <summary>
    ''' Overloads shadows the base Enabled, so the control itself keeps receiving mouse events. This
    ''' flag only changes the caption color, the painted look and whether MyClick fires.
    ''' </summary>
    Public Overloads Property Enabled() As Boolean
        Get
            Return _enabled
        End Get

        Set(ByVal value As Boolean)
            _enabled = value
            If Not _enabled Then
                Me.lblTitle.ForeColor = Color.Gainsboro
            Else
                Me.lblTitle.ForeColor = Color.White
            End If
            Me.Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Also hooked to the label, because the label covers the middle of the button and would
    ''' otherwise take the click.
    ''' </summary>
    Private Sub UC_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Click, lblTitle.Click
        If Me.Enabled Then
            RaiseEvent MyClick(Me, e)
        End If
    End Sub

    Private Sub UC_Button_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown, lblTitle.MouseDown
        mStatus = mouseStatus.down
        Me.Invalidate()
    End Sub

    Private Sub UC_Button_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.MouseEnter, lblTitle.MouseEnter
        mStatus = mouseStatus.enter
        Me.Invalidate()
    End Sub

    Private Sub UC_Button_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.MouseLeave, lblTitle.MouseLeave
        mStatus = mouseStatus.leave
        Me.Invalidate()
    End Sub

    ''' <summary>
    ''' Releasing the button returns to the normal look rather than the hover look, even while the
    ''' pointer is still over the control.
    ''' </summary>
    Private Sub UC_Button_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseUp, lblTitle.MouseUp
        mStatus = mouseStatus.leave
        Me.Invalidate()
    End Sub

    Private Enum mouseStatus
        leave = 0
        enter = 1
        down = 2
    End Enum

    Private Sub UC_Button_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        Dim mGraphics As Graphics = e.Graphics
        mGraphics.SmoothingMode = SmoothingMode.HighQuality

        Dim bg_Img As Image = _image_normal
        Dim fore_color As Color = _color_normal
        ' When disabled, mStatus is ignored, so any mouse state recorded in the meantime has no
        ' visible effect.
        If Me.Enabled Then
            Select Case mStatus
                Case mouseStatus.leave
                    bg_Img = _image_normal
                    fore_color = _color_normal
                Case mouseStatus.enter
                    bg_Img = _image_hover
                    fore_color = _color_hover
                Case mouseStatus.down
                    bg_Img = _image_down
                    fore_color = _color_down
            End Select
        Else
            fore_color = Color.Gray
            bg_Img = _image_disable
        End If

        ' Nearest-neighbor sampling with a half-pixel offset keeps the edges of the stretched
        ' image from blending with neighboring pixels.
        mGraphics.InterpolationMode = InterpolationMode.NearestNeighbor
        mGraphics.PixelOffsetMode = PixelOffsetMode.Half
        mGraphics.DrawImage(bg_Img, New Rectangle(0, 0, Me.Width, Me.Height), New Rectangle(0, 0, bg_Img.Width, bg_Img.Height), GraphicsUnit.Pixel)

        ' The border is drawn in the state's color, and the pen is disposed right away because it
        ' holds a GDI+ resource.
        Dim pe As Pen = New Pen(fore_color, 2)
        mGraphics.DrawRectangle(pe, New Rectangle(0, 0, Me.Width, Me.Height))
        pe.Dispose()

    End Sub

End Class
