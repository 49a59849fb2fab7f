''' <summary>
''' Draws a speech-bubble message panel: a rounded rectangle with a triangular pointer attached to
''' its top or bottom edge, painted from scratch on every Paint event. Each appearance property
''' stores its value and calls Refresh, so changing orientation, pointer size, colours, radius,
''' spacing or border width redraws at once. Resizing does the same, because all geometry is
''' computed from Width and Height. The Top layout always places the pointer near the right edge,
''' while Bottom consults MyCurveOrientation to choose right or left. When AutoClose is set, the
''' tClose timer's first tick cancels the host Form's dialog.
''' </summary>
Public Class ctl_message_window
    Inherits System.Windows.Forms.UserControl

#Region "控件和数据"

    ''' <summary>
    ''' 父对话框
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Form As System.Windows.Forms.Form = Nothing

    ''' <summary>
    ''' 是否自动关闭
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property AutoClose As Boolean = True
#End Region

#Region "设置"
    ''' <summary>
    ''' Chooses the edge that carries the pointer; Draw reads it on every paint.
    ''' </summary>
    Dim _orientation As Orientation = Orientation.Top
    ''' <summary>
    ''' 箭头所在的位置
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property MyOrientation() As Orientation
        Get
            Return _orientation
        End Get
        Set(ByVal value As Orientation)
            _orientation = value
            Me.Refresh()
        End Set
    End Property

    Dim _CurveOrientation As CurveOrientation = CurveOrientation.Right

    ''' <summary>
    ''' 弧线方向
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property MyCurveOrientation() As CurveOrientation
        Get
            Return _CurveOrientation
        End Get
        Set(ByVal value As CurveOrientation)
            _CurveOrientation = value
            Me.Refresh()
        End Set
    End Property


    ''' <summary>
    ''' Vertical space reserved for the pointer; the bubble body's height is Height minus this value
    ''' minus 2.
    ''' </summary>
    Dim _curveHeight As Int32 = 50
    ''' <summary>
    ''' 弧线所在位置的高度
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property MycurveHeight() As Int32
        Get
            Return _curveHeight
        End Get
        Set(ByVal value As Int32)
            _curveHeight = value
            Me.Refresh()
        End Set
    End Property

    ''' <summary>
    ''' Width of the pointer's base where it meets the bubble body.
    ''' </summary>
    Dim _curveWidth As Int32 = 40
    ''' <summary>
    ''' 弧线的宽
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property MycurveWidth() As Int32
        Get
            Return _curveWidth
        End Get
        Set(ByVal value As Int32)
            _curveWidth = value
            Me.Refresh()
        End Set
    End Property

    ''' <summary>
    ''' 背泰原色
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Dim _colorBackground As System.Drawing.Color = System.Drawing.Color.FromArgb(39, 39, 39)
    Public Property MycolorBackground() As System.Drawing.Color
        Get
            Return _colorBackground
        End Get
        Set(ByVal value As System.Drawing.Color)
            _colorBackground = value
            Me.Refresh()
        End Set
    End Property

    Dim _colorBorder As System.Drawing.Color = System.Drawing.Color.FromArgb(60, 60, 60)
    ''' <summary>
    ''' 边框的颜色
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property MycolorBorder() As System.Drawing.Color
        Get
            Return _colorBorder
        End Get
        Set(ByVal value As System.Drawing.Color)
            _colorBorder = value
            Me.Refresh()
        End Set
    End Property

    Dim _cornerRadius As Int32 = 5
    ''' <summary>
    ''' 圆角
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property MycornerRadius() As Int32
        Get
            Return _cornerRadius
        End Get
        Set(ByVal value As Int32)
            _cornerRadius = value
            Me.Refresh()
        End Set
    End Property

    ''' <summary>
    ''' Gap between the body's right edge and the right end of the pointer base in the right-aligned
    ''' layouts.
    ''' </summary>
    Dim _rightSpace As Int32 = 30
    Public Property MyrightSpace() As Int32
        Get
            Return _rightSpace
        End Get
        Set(ByVal value As Int32)
            _rightSpace = value
            Me.Refresh()
        End Set
    End Property

    ''' <summary>
    ''' Offset from the body's left edge to the start of the pointer base, used only by the
    ''' Bottom/Left layout.
    ''' </summary>
    Dim _leftSpace As Int32 = 30

    Public Property MyleftSpace() As Int32
        Get
            Return _leftSpace
        End Get
        Set(ByVal value As Int32)
            _leftSpace = value
            Me.Refresh()
        End Set
    End Property

    Dim _MyBorderWidth As Int32 = 1

    Public Property MyBorderWidth() As Int32
        Get
            Return _MyBorderWidth
        End Get
        Set(ByVal value As Int32)
            _MyBorderWidth = value
            Me.Refresh()
        End Set
    End Property

#End Region

#Region "绘制"
    ''' <summary>
    ''' Fills and outlines the body first. The filled triangle then covers the outline across the
    ''' pointer base, so bubble and pointer read as one shape, and only the two slanted sides are
    ''' stroked.
    ''' </summary>
    Private Sub Draw(g As Graphics)
        Dim myPen = New Pen(Me.MycolorBorder, Me.MyBorderWidth)
        Dim brush = New SolidBrush(Me.MycolorBackground)
        Select Case Me.MyOrientation
            Case Orientation.Top
                ' Example with Width 300, Height 150, curve height 50, curve width 40, right space
                ' 30 and border 1: p1=(1,51), sz=(298,98) and centerX=229. The tip lands at
                ' (279,1) and the base runs from (229,52) to (269,52).
                Dim p1 = New Point(1, Me.MycurveHeight + 1)
                Dim sz = New Size(Me.Width - 2, Me.Height - Me.MycurveHeight - 2)
                Dim centerX = p1.X + sz.Width - Me.MycurveWidth - Me.MyrightSpace
                FillRoundRectangle(g, brush, New Rectangle(p1, sz))
                DrawRoundRectangle(g, myPen, New Rectangle(p1, sz))
                Dim p2 = New Point(centerX + Me.MycurveWidth + 10, p1.Y - Me.MycurveHeight)
                ' Base points sit one border width below the body's top edge so the fill hides the
                ' outline there, while the stroked sides stop at the edge itself.
                Dim p3 = New Point(centerX, p1.Y + MyBorderWidth)
                Dim p4 = New Point(centerX + Me.MycurveWidth, p1.Y + MyBorderWidth)
                Dim pts = New Point() {p2, p3, p4}
                g.FillPolygon(brush, pts)
                g.DrawLine(myPen, p2, New Point(p3.X, p3.Y - MyBorderWidth))
                g.DrawLine(myPen, p2, New Point(p4.X, p4.Y - MyBorderWidth))
            Case Orientation.Bottom
                Dim p1 = New Point(1, 1)
                Dim sz = New Size(Me.Width - 2, Me.Height - Me.MycurveHeight - 2)
                FillRoundRectangle(g, brush, New Rectangle(p1, sz))
                DrawRoundRectangle(g, myPen, New Rectangle(p1, sz))
                Select Case Me.MyCurveOrientation
                    Case CurveOrientation.Right
                        Dim centerX = p1.X + sz.Width - Me.MycurveWidth - Me.MyrightSpace
                        ' Mirrors the Top case: the tip hangs MycurveHeight below the body's
                        ' bottom and 10 px right of the base end, with the base raised one border
                        ' width into the body.
                        Dim p2 = New Point(centerX + Me.MycurveWidth + 10, p1.Y + sz.Height + Me.MycurveHeight - MyBorderWidth)
                        Dim p3 = New Point(centerX, p1.Y + sz.Height - MyBorderWidth)
                        Dim p4 = New Point(centerX + Me.MycurveWidth, p1.Y + sz.Height - MyBorderWidth)
                        Dim pts = New Point() {p2, p3, p4}
                        g.FillPolygon(brush, pts)
                        g.DrawLine(myPen, p2, New Point(p3.X, p3.Y + MyBorderWidth))
                        g.DrawLine(myPen, p2, New Point(p4.X, p4.Y + MyBorderWidth))
                    Case CurveOrientation.Left
                        ' The base starts MyleftSpace from the left edge, and the tip leans 10 px
                        ' left of the base start.
                        Dim centerX = p1.X + Me.MyleftSpace
                        Dim p2 = New Point(centerX, p1.Y + sz.Height - 1)
                        Dim p3 = New Point(centerX + Me.MycurveWidth, p1.Y + sz.Height - 1)
                        Dim p4 = New Point(centerX - 10, p1.Y + sz.Height + Me.MycurveHeight)
                        Dim pts = New Point() {p2, p3, p4}
                        g.FillPolygon(brush, pts)
                        g.DrawLine(myPen, p2, New Point(p4.X, p4.Y))
                        g.DrawLine(myPen, p3, New Point(p4.X, p4.Y))
                End Select
        End Select
     
    End Sub

    ''' <summary>
    ''' Paint delegates to Draw, so every Refresh from the property setters repaints through one
    ''' path.
    ''' </summary>
    Private Sub OnPaint(sender As Object, e As PaintEventArgs) Handles Me.Paint
        Draw(e.Graphics)
    End Sub

    Private Sub DrawRoundRectangle(g As Graphics, pen As Pen, rect As Rectangle)
        ' Fill and Draw each build their own path from the current MycornerRadius and dispose it
        ' right after use.
        Using path = CreateRoundedRectanglePath(rect)
            g.DrawPath(pen, path)
        End Using
    End Sub

    Private Sub FillRoundRectangle(g As Graphics, brush As Brush, rect As Rectangle)
        Using path = CreateRoundedRectanglePath(rect)
            g.FillPath(brush, path)
        End Using
    End Sub

    ''' <summary>
    ''' Builds the outline clockwise from the top-left corner, with one 90° arc of diameter 2×radius
    ''' per corner joined by straight edges; with radius 5 each arc spans a 10×10 box. GraphicsPath
    ''' joins consecutive segments, and CloseFigure links the last edge back to the first arc.
    ''' </summary>
    Private Function CreateRoundedRectanglePath(rect As Rectangle) As System.Drawing.Drawing2D.GraphicsPath
        Dim radius = Me.MycornerRadius
        Dim pth = New System.Drawing.Drawing2D.GraphicsPath()
        pth.AddArc(rect.X, rect.Y, radius * 2, radius * 2, 180, 90)
        pth.AddLine(rect.X + radius, rect.Y, rect.Right - (radius * 2), rect.Y)
        pth.AddArc(rect.X + rect.Width - (radius * 2), rect.Y, radius * 2, radius * 2, 270, 90)
        pth.AddLine(rect.Right, rect.Y + (radius * 2), rect.Right, rect.Y + rect.Height - (radius * 2))
        pth.AddArc(rect.X + rect.Width - (radius * 2), rect.Y + rect.Height - (radius * 2), radius * 2, radius * 2, 0, 90)
        pth.AddLine(rect.Right - (radius * 2), rect.Bottom, rect.X + (radius * 2), rect.Bottom)
        pth.AddArc(rect.X, rect.Bottom - (radius * 2), radius * 2, radius * 2, 90, 90)
        pth.AddLine(rect.X, rect.Bottom - (radius * 2), rect.X, rect.Y + (radius * 2))
        pth.CloseFigure()
        Return pth
    End Function
#End Region


    ''' <summary>
    ''' All geometry derives from Width and Height, so any resize needs a full repaint.
    ''' </summary>
    Private Sub ctl_message_window_Resize(sender As Object, e As System.EventArgs) Handles Me.Resize
        Me.Refresh()
    End Sub


    Private Sub tClose_Tick(sender As System.Object, e As System.EventArgs) Handles tClose.Tick
        Try
            ' Disabling the timer first makes the tick act only once.
            tClose.Enabled = False
            If Me.AutoClose Then
                If Not Me.Form Is Nothing Then
                    ' Setting DialogResult on a form shown with ShowDialog closes it with Cancel;
                    ' any exception raised here is ignored.
                    Me.Form.DialogResult = Windows.Forms.DialogResult.Cancel
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub
End Class
