' Panel that paints a recessed, textbox-like frame: a light background, four nested one-pixel
' rectangles stepping inward, then touch-up lines along the bottom and right edges. Resize
' invalidates the panel so the frame is redrawn at the new size.
Imports System.Drawing
Public Class ctl_panel_textbox
    Inherits Panel

    'light gray: 180,180,180
    'gray: 207,207,207
    'dark gray: 233,233,233

    Private Sub ctl_panel_textbox_Invalidated(sender As System.Object, e As System.Windows.Forms.InvalidateEventArgs) Handles Me.Invalidated
        ' Double buffering is switched on whenever the panel is invalidated, so frame redraws
        ' avoid flicker.
        Me.SetStyle(ControlStyles.OptimizedDoubleBuffer, True)
        Me.SetStyle(ControlStyles.AllPaintingInWmPaint, True)
        
    End Sub
    Private Sub OnPaint(sender As Object, e As PaintEventArgs) Handles Me.Paint
        Dim mgraphics = e.Graphics
        '背景颜色
        mgraphics.Clear(Color.FromArgb(248, 248, 248))
        '直线
        Dim white = New Pen(Color.FromArgb(245, 245, 245))
        ' Each ring is inset one pixel further; with Width 100 the rings cover x 0–99, 1–98, 2–97
        ' and 3–96.
        Dim rectWhite = New Rectangle(0, 0, Me.Width - 1, Me.Height - 1)
        mgraphics.DrawRectangle(white, rectWhite)
        '外框
        Dim lightGray = New Pen(Color.FromArgb(180, 180, 180))
        Dim rectLightGray = New Rectangle(1, 1, Me.Width - 3, Me.Height - 3)
        mgraphics.DrawRectangle(lightGray, rectLightGray)
        '内框
        Dim gray = New Pen(Color.FromArgb(207, 207, 207))
        Dim rectGray = New Rectangle(2, 2, Me.Width - 5, Me.Height - 5)
        mgraphics.DrawRectangle(gray, rectGray)
        '内外框
        Dim darkGray = New Pen(Color.FromArgb(233, 233, 233))
        Dim rectDarkGray = New Rectangle(3, 3, Me.Width - 7, Me.Height - 7)
        mgraphics.DrawRectangle(darkGray, rectDarkGray)
        white.Dispose() : lightGray.Dispose() : gray.Dispose() : darkGray.Dispose()
        
        '(布局)
        '修补阴影
        Using p240 As New Pen(Color.FromArgb(240, 240, 240)), p248 As New Pen(Color.FromArgb(248, 248, 248))
            ' After the rectangles, the bottom and right edges are overdrawn in white and
            ' near-white, so the lower-right sides look lighter than the top-left.
            mgraphics.DrawLine(p240, 3, Me.Height - 3, 4, Me.Height - 3)
            mgraphics.DrawLine(Pens.White, 4, Me.Height - 3, Me.Width - 3, Me.Height - 3)
            mgraphics.DrawLine(p248, 4, Me.Height - 4, Me.Width - 4, Me.Height - 4)
            mgraphics.DrawLine(Pens.White, Me.Width - 3, 4, Me.Width - 3, Me.Height - 3)
            mgraphics.DrawLine(p248, Me.Width - 4, 4, Me.Width - 4, Me.Height - 3)
            mgraphics.DrawLine(p240, Me.Width - 3, 3, Me.Width - 3, 4)
        End Using

    End Sub

    Private Sub ctl_panel_textbox_Resize(sender As System.Object, e As System.EventArgs) Handles Me.Resize
        ' Invalidate repaints the whole frame, because its edges move with the size.
        Me.Invalidate()
    End Sub
End Class
