' Paints a flat box: each paint fills it with light grey and draws a one-pixel darker grey border.
' The styles set after InitializeComponent make drawing double-buffered and redone on every
' resize.
Imports System.Drawing.Drawing2D

Public Class commMain
    Dim colorBorder, colorBack As Color
    Public Sub New()
        colorBorder = Color.FromArgb(126, 126, 126)
        colorBack = Color.FromArgb(237, 237, 237)

        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        SetStyle(ControlStyles.AllPaintingInWmPaint, True)
        SetStyle(ControlStyles.UserPaint, True)
        SetStyle(ControlStyles.OptimizedDoubleBuffer, True)
        SetStyle(ControlStyles.ResizeRedraw, True)
    End Sub

    Private Sub me_Paint(sender As System.Object, e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        Dim g As Graphics = e.Graphics
        g.SmoothingMode = SmoothingMode.HighQuality
        g.Clear(colorBack)
        Using p As New Pen(colorBorder, 1)
            ' The pen width is subtracted so the right and bottom edges land inside the control.
            g.DrawRectangle(p, New Rectangle(0, 0, Me.Width - p.Width, Me.Height - p.Width))
        End Using
    End Sub

End Class
