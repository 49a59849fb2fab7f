''' <summary>
''' Provides a movable, resizable selection rectangle that sits inside a host form. The control body
''' and the centre panel PanelMove drag the whole rectangle, and eight small handle panels on its
''' edges and corners resize it. Each handle's MouseDown sets a flag, its MouseMove changes
''' Left/Top/Width/Height from the mouse offset inside that handle, clamped to ParentPanel and
''' MinimumSize, and its MouseUp clears the flag, shows every handle again and raises Re_Size with
''' the final bounds. ParentPanel must be set before any drag starts, because every clamp reads its
''' Width and Height.
''' </summary>
<System.ComponentModel.DefaultEvent("Re_Size")> _
Public Class UC_Screen_ResizeControl

#Region "事件"
    ''' <summary>
    ''' Carries the control's bounds in the host's coordinates. It is raised on each mouse-up, on
    ''' every Resize, and during some drags.
    ''' </summary>
    Public Event Re_Size(ByVal Left As Integer, ByVal Top As Integer, ByVal Width As Integer, ByVal Height As Integer)
    ''' <summary>
    ''' Raised only while the body or PanelMove is being dragged, with the location after clamping.
    ''' </summary>
    Public Event DebugMouseLocation(ByVal x As Integer, ByVal y As Integer)
    Public Event ParentRefresh()
    Public Event myDoubleClick()
    ''' <summary>
    ''' Raised when the body or PanelMove gets a mouse-down with any button other than the left one.
    ''' </summary>
    Public Event myRightMouseClick()
    Public Event ReleaseSelect()
#End Region

    Public Sub New()
        Me.InitializeComponent()

        ' With double buffering and all painting done in WM_PAINT, the control repaints with less
        ' flicker while it is moved and resized many times per second.
        Me.SetStyle(ControlStyles.OptimizedDoubleBuffer, True)
        Me.SetStyle(ControlStyles.AllPaintingInWmPaint, True)
    End Sub
    ''' <summary>
    ''' Handle size starts at 10x10, and SquareColor's handles start red.
    ''' </summary>
    Private Square As Size = New Size(10, 10)
    Private Square_Color As Color = Color.Red

    ''' <summary>
    ''' The setter resizes every child panel except PanelMove and places the eight handles. The For
    ''' Each assumes that every child control is a Panel, so a child of any other type throws
    ''' InvalidCastException.
    ''' </summary>
    Public Property SquareSize() As Size
        Get
            Return Square
        End Get
        Set(ByVal value As Size)
            Square = value
            For Each P As Panel In Me.Controls
                If Not P.Equals(PanelMove) Then
                    P.Size = Square
                End If
            Next
            Me.PanelLeftTop.Location = New Point(0, 0)
            Me.PanelLeftTop.Anchor = AnchorStyles.Top Or AnchorStyles.Left

            ' Centres the handle horizontally. With Width 200 and a square width of 10, (200-20)/2
            ' + 5 = 95, so the handle spans 95..105. The / operator gives a Double, which is
            ' rounded to Integer.
            Me.PanelTop.Location = New Point((Me.Width - Me.Square.Width * 2) / 2 + Me.Square.Width / 2, 0)
            ' Anchored only to Top, the handle moves by half of any later width change and so
            ' stays centred.
            Me.PanelTop.Anchor = AnchorStyles.Top

            ' Right and bottom handles sit 2 pixels in from the far edge. Their Right and Bottom
            ' anchors keep them there when the control resizes.
            Me.PanelRightTop.Location = New Point(Me.Width - Me.Square.Width - 2, 0)
            Me.PanelRightTop.Anchor = AnchorStyles.Top Or AnchorStyles.Right

            Me.PanelRight.Location = New Point(Me.Width - Me.Square.Width - 2, (Me.Height - Me.Square.Height * 2) / 2 + Me.Square.Height / 2)
            Me.PanelRight.Anchor = AnchorStyles.Right

            Me.PanelRightDown.Location = New Point(Me.Width - Me.Square.Width - 2, Me.Height - Me.Square.Height - 2)
            Me.PanelRightDown.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right

            Me.PanelDown.Location = New Point((Me.Width - Me.Square.Width * 2) / 2 + Me.Square.Width / 2, Me.Height - Me.Square.Height - 2)
            Me.PanelDown.Anchor = AnchorStyles.Bottom

            Me.PanelLeftDonwn.Location = New Point(0, Me.Height - Me.Square.Height - 2)
            Me.PanelLeftDonwn.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left

            Me.PanelLeft.Location = New Point(0, (Me.Height - Me.Square.Height * 2) / 2 + Me.Square.Height / 2)
            Me.PanelLeft.Anchor = AnchorStyles.Left
        End Set

    End Property
    Public Property SquareColor() As Color
        Get
            Return Square_Color
        End Get
        Set(ByVal value As Color)
            Square_Color = value
            ' Only the eight handles are recoloured, and PanelMove keeps its own colour.
            For Each P As Panel In Me.Controls
                If Not P.Equals(PanelMove) Then
                    P.BackColor = value
                End If
            Next
        End Set
    End Property

    Private _parent As Form = Nothing
    Public Property ParentPanel() As Form
        Get
            Return _parent
        End Get
        Set(ByVal value As Form)
            _parent = value
        End Set
    End Property

    Private canMove As Boolean = False
    Private mousePos As Point

    ''' <summary>
    ''' e.Location is relative to the sender, which is either the body or PanelMove. MouseMove is
    ''' delivered to the same sender while the button is held, so mousePos and later e.X/e.Y share
    ''' one origin.
    ''' </summary>
    Private Sub me_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown, PanelMove.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Left Then
            Me.canMove = True
            Me.mousePos = e.Location
            ' During a move every handle is hidden, and only PanelMove stays visible.
            Me.HideSquare(Me.PanelMove)
        Else
            RaiseEvent myRightMouseClick()
        End If

    End Sub

    ''' <summary>
    ''' Pulls the control back inside the host's Width/Height, shows the handles again and reports
    ''' the final bounds.
    ''' </summary>
    Private Sub me_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseUp, PanelMove.MouseUp
        Me.canMove = False
        If Me.Left <= 0 Then Me.Left = 0
        If Me.Top <= 0 Then Me.Top = 0
        If Me.Left + Me.Width > Me.ParentPanel.Width Then Me.Left = Me.ParentPanel.Width - Me.Width
        If Me.Top + Me.Height > Me.ParentPanel.Height Then Me.Top = Me.ParentPanel.Height - Me.Height
        Me.ShowSquare()
        Me.Raise_Event()
    End Sub

    ''' <summary>
    ''' The grab point stays under the cursor. With mousePos (5,5) and e at (12,8), the deltas are
    ''' (-7,-3), so the control moves 7 right and 3 down.
    ''' </summary>
    Private Sub me_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove, PanelMove.MouseMove
        If Me.canMove Then
            Dim pX, pY, next_get_x, next_get_y As Integer
            pX = e.X
            pY = e.Y
            next_get_x = Me.mousePos.X - pX
            next_get_y = Me.mousePos.Y - pY

            Dim next_x, next_y As Integer

            next_x = Me.Location.X - next_get_x
            next_y = Me.Location.Y - next_get_y
            If next_x < 0 Then next_x = 0
            If next_y < 0 Then next_y = 0
            ' Clamps the far edges. With a host width of 800 and a control width of 300, next_x is
            ' capped at 500.
            If next_x + Me.Width > Me.ParentPanel.Width Then next_x = Me.ParentPanel.Width - Me.Width
            If next_y + Me.Height > Me.ParentPanel.Height Then next_y = Me.ParentPanel.Height - Me.Height
            Me.Location = New Point(next_x, next_y)
            RaiseEvent DebugMouseLocation(Me.Location.X, Me.Location.Y)
        End If

    End Sub

    ''' <summary>
    ''' The parameter names the one panel that stays visible. Every other child panel is hidden.
    ''' </summary>
    Private Sub HideSquare(ByVal ShowSquare As Panel)
        For Each P As Panel In Me.Controls
            If Not P.Equals(ShowSquare) Then
                P.Visible = False
            End If
        Next
    End Sub

    Private Sub ShowSquare()
        For Each P As Panel In Me.Controls
            P.Visible = True
        Next
        ' Refresh repaints at once, so the restored handles appear without waiting for the next
        ' paint.
        Me.Refresh()
    End Sub

    Private Sub Raise_Event()
        RaiseEvent Re_Size(Me.Left, Me.Top, Me.Width, Me.Height)
    End Sub

    ''' <summary>
    ''' Only caps the size to the host. It never moves the control, so the far edge can still
    ''' overhang.
    ''' </summary>
    Private Sub CorrectWidthHeight()
        If Me.Width > Me.ParentPanel.Width Then Me.Width = Me.ParentPanel.Width
        If Me.Height > Me.ParentPanel.Height Then Me.Height = Me.ParentPanel.Height
    End Sub

#Region "Event"
#Region "上下左右边"
    ''' <summary>
    ''' Each flag is set on its handle's MouseDown and cleared on MouseUp. MouseMove acts only while
    ''' its flag is set, so hovering over a handle does nothing.
    ''' </summary>
    Private canUP As Boolean = False
    Private canLeft As Boolean = False
    Private canRight As Boolean = False
    Private canDown As Boolean = False
    Private Sub PanelTop_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PanelTop.MouseDown
        Me.canUP = True
    End Sub
    ''' <summary>
    ''' e.Y is measured from the top handle, so a positive Y drags the top edge down and shrinks the
    ''' control. With Top 50, Height 100, a minimum height of 30 and Y = 80, Y is capped to 70,
    ''' giving Top 120 and Height 30.
    ''' </summary>
    Private Sub PanelTop_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PanelTop.MouseMove
        If Me.canUP Then
            Me.HideSquare(sender)
            Dim Y As Integer = e.Y
            ' When the control already touches the host's top and the drag goes upward, it is
            ' pinned at 0 and does not grow.
            If Me.Top <= 0 And Y <= 0 Then
                Me.Top = 0
                Y = 0
            End If
            ' At minimum height a downward drag is ignored, which keeps the bottom edge from
            ' moving.
            If Me.Height = Me.MinimumSize.Height And Y >= 0 Then
                Exit Sub
            End If

            If Y > Me.Height - Me.MinimumSize.Height Then Y = Me.Height - Me.MinimumSize.Height
            Me.Top = Me.Top + Y
            Me.Height = Me.Height - Y
            If Me.Height > Me.ParentPanel.Height Then Me.Height = Me.ParentPanel.Height
            Me.Raise_Event()
        End If
    End Sub
    Private Sub PanelTop_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PanelTop.MouseUp
        Me.canUP = False
        Me.CorrectWidthHeight()
        Me.ShowSquare()
        Me.Raise_Event()
    End Sub

    Private Sub PanelLeft_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PanelLeft.MouseDown
        Me.canLeft = True
    End Sub
    ''' <summary>
    ''' Mirrors the top edge on the X axis. A positive X moves the left edge right and narrows the
    ''' control, down to MinimumSize.Width.
    ''' </summary>
    Private Sub PanelLeft_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PanelLeft.MouseMove
        If Me.canLeft Then
            Me.HideSquare(sender)
            Dim X As Integer = e.X
            If Me.Left <= 0 And X <= 0 Then
                Me.Left = 0
                X = 0
            End If
            If Me.Width = Me.MinimumSize.Width And X >= 0 Then
                Exit Sub
            End If
            If X > Me.Width - Me.MinimumSize.Width Then X = Me.Width - Me.MinimumSize.Width
            Me.Left = Me.Left + X
            Me.Width = Me.Width - X
            If Me.Width > Me.ParentPanel.Width Then Me.Width = Me.ParentPanel.Width
            Me.Raise_Event()
        End If
    End Sub
    Private Sub PanelLeft_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PanelLeft.MouseUp
        Me.canLeft = False
        Me.ShowSquare()
        Me.Raise_Event()
    End Sub

    Private Sub PanelRight_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PanelRight.MouseDown
        Me.canRight = True
    End Sub
    ''' <summary>
    ''' A positive X widens the control to the right.
    ''' </summary>
    Private Sub PanelRight_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PanelRight.MouseMove
        If Me.canRight Then
            Me.HideSquare(sender)
            Dim X As Integer = e.X

            Dim rightLimit As Integer = Me.ParentPanel.Width - Me.Width
            ' When the right edge already reaches or passes the host's width, growth stops and the
            ' width is trimmed so the right edge lands on the host's edge. With a host width of
            ' 800, Width 300 and Left 520, rightLimit is 500 and Width becomes 280.
            If rightLimit <= Me.Left And X >= 0 Then
                X = 0
                Me.Width = Me.Width - (Me.Left - rightLimit)
            End If
            Me.Width = Me.Width + X
            If Me.Width > Me.ParentPanel.Width Then Me.Width = Me.ParentPanel.Width
            Me.Raise_Event()
        End If
    End Sub
    Private Sub PanelRight_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PanelRight.MouseUp
        Me.canRight = False
        Me.ShowSquare()
        Me.Raise_Event()
    End Sub

    Private Sub PanelDown_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PanelDown.MouseDown
        Me.canDown = True
    End Sub
    ''' <summary>
    ''' Same as the right edge, applied to Height against the host's height.
    ''' </summary>
    Private Sub PanelDown_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PanelDown.MouseMove
        If Me.canDown Then
            Me.HideSquare(sender)
            Dim Y As Integer = e.Y

            Dim downLimit As Integer = Me.ParentPanel.Height - Me.Height
            If downLimit <= Me.Top And Y >= 0 Then
                Y = 0
                Me.Height = Me.Height - (Me.Top - downLimit)
            End If

            Me.Height = Me.Height + Y
            If Me.Height > Me.ParentPanel.Height Then Me.Height = Me.ParentPanel.Height
            Me.Raise_Event()
        End If
    End Sub
    Private Sub PanelDown_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PanelDown.MouseUp
        Me.canDown = False
        Me.ShowSquare()
        Me.Raise_Event()
    End Sub
#End Region

#Region "左上左下右上右下"
    Private canLeftTop As Boolean = False
    Private Sub PanelLeftTop_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PanelLeftTop.MouseDown
        Me.canLeftTop = True
    End Sub
    ''' <summary>
    ''' Combines the top and left edge rules. If either axis is at its minimum and the drag goes
    ''' inward, the whole move is dropped, including the other axis. Bounds are reported only on
    ''' MouseUp and on Resize.
    ''' </summary>
    Private Sub PanelLeftTop_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PanelLeftTop.MouseMove
        If Me.canLeftTop Then
            Me.HideSquare(sender)
            Dim X As Integer = e.X
            Dim Y As Integer = e.Y
            If Me.Top <= 0 And Y <= 0 Then
                Me.Top = 0
                Y = 0
            End If
            If Me.Left <= 0 And X <= 0 Then
                Me.Left = 0
                X = 0
            End If
            If Me.Width = Me.MinimumSize.Width And X >= 0 Then
                Exit Sub
            End If
            If Me.Height = Me.MinimumSize.Height And Y >= 0 Then
                Exit Sub
            End If
            If Y > Me.Height - Me.MinimumSize.Height Then Y = Me.Height - Me.MinimumSize.Height
            Me.Top = Me.Top + Y
            Me.Height = Me.Height - Y

            If X > Me.Width - Me.MinimumSize.Width Then X = Me.Width - Me.MinimumSize.Width
            Me.Left = Me.Left + X
            Me.Width = Me.Width - X
            ' Moving Top and Left can push the size past the host, so width and height are capped
            ' again afterwards.
            Me.CorrectWidthHeight()
        End If
    End Sub
    Private Sub PanelLeftTop_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PanelLeftTop.MouseUp
        Me.canLeftTop = False
        Me.ShowSquare()
        Me.Raise_Event()
    End Sub

    Private canLeftDown As Boolean = False
    Private Sub PanelLeftDonwn_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PanelLeftDonwn.MouseDown
        Me.canLeftDown = True
    End Sub
    ''' <summary>
    ''' Uses the left edge rule on X and the bottom edge rule on Y. Unlike the pure left edge, there
    ''' is no early exit at minimum width.
    ''' </summary>
    Private Sub PanelLeftDonwn_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PanelLeftDonwn.MouseMove
        If Me.canLeftDown Then
            Me.HideSquare(sender)
            Dim X As Integer = e.X
            Dim Y As Integer = e.Y

            If Me.Left <= 0 And X <= 0 Then
                Me.Left = 0
                X = 0
            End If

            ' Trims the height when the bottom edge reaches or passes the host's height, as the
            ' bottom handle does.
            Dim downLimit As Integer = Me.ParentPanel.Height - Me.Height
            If downLimit <= Me.Top And Y >= 0 Then
                Y = 0
                Me.Height = Me.Height - (Me.Top - downLimit)
            End If

            If X > Me.Width - Me.MinimumSize.Width Then X = Me.Width - Me.MinimumSize.Width
            Me.Left = Me.Left + X
            Me.Width = Me.Width - X
            Me.Height = Me.Height + Y
            Me.CorrectWidthHeight()
        End If
    End Sub
    Private Sub PanelLeftDonwn_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PanelLeftDonwn.MouseUp
        Me.canLeftDown = False
        Me.ShowSquare()
        Me.Raise_Event()
    End Sub

    Private canRightTop As Boolean = False
    Private Sub PanelRightTop_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PanelRightTop.MouseDown
        Me.canRightTop = True
    End Sub
    ''' <summary>
    ''' Uses the top edge rule on Y and the right edge rule on X. The right-side trim runs before
    ''' the minimum-size exits, so it applies even when the move is then dropped.
    ''' </summary>
    Private Sub PanelRightTop_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PanelRightTop.MouseMove
        If Me.canRightTop Then
            Me.HideSquare(sender)
            Dim X As Integer = e.X
            Dim Y As Integer = e.Y

            If Me.Top <= 0 And Y <= 0 Then
                Me.Top = 0
                Y = 0
            End If

            Dim rightLimit As Integer = Me.ParentPanel.Width - Me.Width
            If rightLimit <= Me.Left And X >= 0 Then
                X = 0
                Me.Width = Me.Width - (Me.Left - rightLimit)
            End If

            If Me.Width = Me.MinimumSize.Width And X >= 0 Then
                Exit Sub
            End If
            If Me.Height = Me.MinimumSize.Height And Y >= 0 Then
                Exit Sub
            End If

            If Y > Me.Height - Me.MinimumSize.Height Then Y = Me.Height - Me.MinimumSize.Height
            Me.Top = Me.Top + Y
            Me.Height = Me.Height - Y

            Me.Width = Me.Width + X

            Me.CorrectWidthHeight()
        End If
    End Sub
    Private Sub PanelRightTop_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PanelRightTop.MouseUp
        Me.canRightTop = False
        Me.ShowSquare()
        Me.Raise_Event()
    End Sub

    Private canRightDown As Boolean = False
    Private Sub PanelRightDown_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PanelRightDown.MouseDown
        Me.canRightDown = True
    End Sub
    ''' <summary>
    ''' Grows toward the bottom-right within the host. Unlike the other corners, it also raises
    ''' Re_Size on every move.
    ''' </summary>
    Private Sub PanelRightDown_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PanelRightDown.MouseMove
        If Me.canRightDown Then
            Me.HideSquare(sender)
            Dim X As Integer = e.X
            Dim Y As Integer = e.Y

            Dim rightLimit As Integer = Me.ParentPanel.Width - Me.Width
            If rightLimit <= Me.Left And X >= 0 Then
                X = 0
                Me.Width = Me.Width - (Me.Left - rightLimit)
            End If
            Dim downLimit As Integer = Me.ParentPanel.Height - Me.Height
            If downLimit <= Me.Top And Y >= 0 Then
                Y = 0
                Me.Height = Me.Height - (Me.Top - downLimit)
            End If
            Me.Height = Me.Height + Y
            Me.Width = Me.Width + X
            Me.CorrectWidthHeight()
            Me.Raise_Event()
        End If
    End Sub
    Private Sub PanelRightDown_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PanelRightDown.MouseUp
        Me.canRightDown = False
        Me.ShowSquare()
        Me.Raise_Event()
    End Sub
#End Region
#End Region

    ''' <summary>
    ''' Keeps PanelMove centred as the size changes. Because Re_Size is also raised here, listeners
    ''' can receive the same bounds more than once in a single drag step.
    ''' </summary>
    Private Sub UC_ResizeControl_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        With PanelMove
            .Left = (Me.Width - .Width) / 2
            .Top = (Me.Height - .Height) / 2
        End With
        RaiseEvent Re_Size(Me.Left, Me.Top, Me.Width, Me.Height)

    End Sub

    ''' <summary>
    ''' Returns True for OS major versions below 6, which are the systems before Windows Vista.
    ''' </summary>
    Private Function isXP() As Boolean
        Dim sysOSVer As Integer = Environment.OSVersion.Version.Major
        If sysOSVer >= 6 Then
            Return False
        Else
            Return True
        End If
    End Function

    Private Sub UC_ResizeControl_Load(sender As Object, e As EventArgs) Handles Me.Load

        ' On those systems the control gets a Fixed3D border.
        If isXP() Then
            Me.BorderStyle = Windows.Forms.BorderStyle.Fixed3D
        End If
    End Sub

    Private Sub UC_ResizeControl_Paint(sender As Object, e As PaintEventArgs) Handles Me.Paint

    End Sub

    ''' <summary>
    ''' Only a double-click on the control body itself raises this event, and double-clicks on the
    ''' child panels do not.
    ''' </summary>
    Private Sub UC_ResizeControl_DoubleClick(sender As Object, e As EventArgs) Handles Me.DoubleClick
        RaiseEvent myDoubleClick()
    End Sub

End Class
