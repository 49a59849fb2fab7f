''' <summary>
''' Acts as a custom title bar for the Form assigned through the Form property, driving that
''' window's dragging, closing, maximize/restore, minimizing and edge resizing. Header and label
''' mouse events move the window; the resize grip hands control to Windows through ReleaseCapture
''' and SendMessage. calcTitleWidth keeps the title label from running under the visible caption
''' buttons, and runs on load, on resize and whenever a button is shown or hidden. Close, drag and
''' the resize grip use Form without a Nothing check, so it must be assigned before the bar is used.
''' </summary>
Public Class commform

    ''' <summary>
    ''' Raised after the resize grip is pressed and after every maximize/restore toggle, even when
    ''' Form is Nothing, so the host can relayout.
    ''' </summary>
    Public Event ResizeWindow()

    '客户区域移动窗体
    Private Const WM_SYSCOMMAND As Integer = &H112
    Public Declare Function ReleaseCapture Lib "user32.dll" () As Boolean
    Public Declare Function SendMessage Lib "user32.dll" Alias "SendMessage" (ByVal hwnd As IntPtr, ByVal wMsg As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Boolean

    Private _form As Form
    ''' <summary>
    ''' Chooses between Dispose and Close in btnClose_Click.
    ''' </summary>
    Private _dispose As Boolean
    ''' <summary>
    ''' When False, the close button does nothing.
    ''' </summary>
    Private _canClose As Boolean = True
    Private _ShowResizeButton As Boolean = False
    Private _ShowMaxButton As Boolean = False
    Private _ShowMinButton As Boolean = False
    Private _ShowHelpButton As Boolean = False

    Public Property CanClose() As Boolean
        Get
            Return _canClose
        End Get
        Set(ByVal value As Boolean)
            _canClose = value
        End Set
    End Property

    Public Property formDisposed() As Boolean
        Get
            Return _dispose
        End Get
        Set(ByVal value As Boolean)
            _dispose = value
        End Set
    End Property

    Public Property Title() As String
        Get
            Return lblTitle.Text
        End Get
        Set(ByVal value As String)
            lblTitle.Text = value
        End Set
    End Property

    Public Property Form() As Form
        Get
            Return _form
        End Get
        Set(ByVal value As Form)
            _form = value
        End Set
    End Property

    Public Property ShowResizeButton() As Boolean
        Get
            Return _ShowResizeButton
        End Get
        Set(ByVal value As Boolean)
            _ShowResizeButton = value
            ' Takes effect at once; change_window_state and SetWindowStateToNormal also reapply
            ' this value when leaving maximized.
            btnResize.Visible = _ShowResizeButton
        End Set
    End Property

    Public Property ShowMaxButton() As Boolean
        Get
            Return _ShowMaxButton
        End Get
        Set(ByVal value As Boolean)
            _ShowMaxButton = value
            btnMax.Visible = value
            calcTitleWidth()
        End Set
    End Property

    Public Property ShowMinButton() As Boolean
        Get
            Return _ShowMinButton
        End Get
        Set(ByVal value As Boolean)
            _ShowMinButton = value
            btnMin.Visible = value
            calcTitleWidth()
        End Set
    End Property

    Public Property ShowHelpButton() As Boolean
        Get
            Return _ShowHelpButton
        End Get
        Set(ByVal value As Boolean)
            _ShowHelpButton = value
            ' Only affects layout: calcTitleWidth takes 20 px more off the title width.
            calcTitleWidth()
        End Set
    End Property
    ''' <summary>
    ''' Turns AutoSize off so the width can be set, then sizes the label to end 5 px before the
    ''' leftmost visible caption button. Example: with lblTitle.Left 10, btnClose.Left 480 and no
    ''' min or max button, the width is 480 - 10 - 5 = 465, or 445 with the help button.
    ''' </summary>
    Private Sub calcTitleWidth()
        lblTitle.AutoEllipsis = True
        lblTitle.AutoSize = False
        ' Centres the label vertically, 1 px high: a 30 px header and a 16 px label give (30 - 16)
        ' / 2 - 1 = 6.
        lblTitle.Top = CInt(((PanelHeader.Height - lblTitle.Height) / 2) - 1)

        ' The four conditions do not overlap, so exactly one of them sets the width.
        If _ShowMinButton = False And _ShowMaxButton = False Then
            lblTitle.Width = btnClose.Left - lblTitle.Left - 5
        End If

        If _ShowMinButton = False And _ShowMaxButton = True Then
            lblTitle.Width = btnMax.Left - lblTitle.Left - 5
        End If

        If _ShowMinButton = True And _ShowMaxButton = True Then
            ' Min sits left of max 6 px apart, as the designer places them: 461-17-6 = 438.
            btnMin.Left = btnMax.Left - btnMin.Width - 6
            lblTitle.Width = btnMin.Left - lblTitle.Left - 5
        End If

        If _ShowMinButton = True And _ShowMaxButton = False Then
            ' Without a max button, min sits 3 px left of close.
            btnMin.Left = btnClose.Left - btnMin.Width - 3
            lblTitle.Width = btnMin.Left - lblTitle.Left - 5
        End If
        If _ShowHelpButton Then
            lblTitle.Width = lblTitle.Width - 20
        End If
    End Sub

    'close form
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        ' If CanClose is False, _form is left alone.
        If _canClose Then
            If _dispose Then
                _form.Dispose()
            Else
                _form.Close()
            End If
        End If
    End Sub

    '拉伸窗体
    Private Sub btnResize_MouseDown(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles btnResize.MouseDown
        ' Capture is released so Windows can run its sizing loop on the host form; SendMessage is
        ' synchronous, so ResizeWindow fires after it returns.
        ReleaseCapture() '解除捕获
        SendMessage(Form.Handle, WM_SYSCOMMAND, &HF008, 0) '变形函数
        RaiseEvent ResizeWindow()
    End Sub

    '拖动形窗体
    Dim mouse_offset As Point
    ''' <summary>
    ''' True from a press on the header or label until release; mouse_offset holds the press point
    ''' that the window follows.
    ''' </summary>
    Dim ismove As Boolean = False
    Private Sub frmMain_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles PanelHeader.MouseDown, lblTitle.MouseDown
        ismove = True
        If sender Is lblTitle Then
            ' A press on the label at (4,3) stores (29,8); a press on the panel stores the point
            ' unchanged.
            mouse_offset = New Point(e.X + 25, e.Y + 5)
        Else
            mouse_offset = New Point(e.X, e.Y)
        End If
    End Sub

    Private Sub frmMain_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles PanelHeader.MouseUp, lblTitle.MouseUp
        ismove = False
    End Sub
    Private Sub frmMain_MouseMove(ByVal Sender As Object, ByVal e As MouseEventArgs) Handles PanelHeader.MouseMove, lblTitle.MouseMove
        Try
            If ismove = True Then
                If e.Button = MouseButtons.Left Or e.Button = MouseButtons.Right Then
                    Dim sc As Point
                    ' The new location is the cursor's screen position minus the stored offset.
                    ' Example: cursor (500,300) and offset (40,10) put the form at (460,290).
                    ' Either the left or right button drags, and any exception during the move is
                    ' ignored.
                    sc = CType(Sender.findform.MousePosition, Point)
                    sc.Offset(-mouse_offset.X, -mouse_offset.Y)
                    Me.Form.Location = sc
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    'close事件
    Private Sub btnClose_MouseDown(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles btnClose.MouseDown
        ' Close button images: close3 while pressed, close2 while hovered, close1 otherwise.
        btnClose.Image = My.Resources.close3
    End Sub

    Private Sub btnClose_MouseEnter(sender As System.Object, e As System.EventArgs) Handles btnClose.MouseEnter
        btnClose.Image = My.Resources.close2
    End Sub

    Private Sub btnClose_MouseLeave(sender As System.Object, e As System.EventArgs) Handles btnClose.MouseLeave
        btnClose.Image = My.Resources.close1
    End Sub

    Private Sub btnClose_MouseUp(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles btnClose.MouseUp
        btnClose.Image = My.Resources.close1
    End Sub

    ''' <summary>
    ''' Only tracks changes made through this bar; the host must call SetWindowStateToNormal if it
    ''' restores the window some other way.
    ''' </summary>
    Dim _isMax As Boolean = False

    ''' <summary>
    ''' Resets the button image, grip and flag, but leaves Form.WindowState as it is.
    ''' </summary>
    Public Sub SetWindowStateToNormal()
        _isMax = False
        btnMax.Image = My.Resources.max1
        btnResize.Visible = ShowResizeButton
    End Sub

    ''' <summary>
    ''' Toggles on _isMax, not on Form.WindowState. The grip is hidden while maximized and the
    ''' button image swaps between max and restore.
    ''' </summary>
    Private Sub change_window_state()
        If Not Form Is Nothing Then
            If _isMax Then
                btnMax.Image = My.Resources.max1
                btnResize.Visible = ShowResizeButton
                Form.WindowState = FormWindowState.Normal
                _isMax = False
            Else
                btnResize.Visible = False
                btnMax.Image = My.Resources.restore1
                Form.WindowState = FormWindowState.Maximized
                _isMax = True
            End If
        End If
        RaiseEvent ResizeWindow()
    End Sub

    'maximize event
    Private Sub lblTitle_DoubleClick(sender As Object, e As System.EventArgs) Handles lblTitle.DoubleClick
        ' Double-clicking the title toggles only while the max button is enabled.
        If ShowMaxButton Then
            change_window_state()
        End If
    End Sub
    Private Sub btnMax_Click(sender As System.Object, e As System.EventArgs) Handles btnMax.Click
        change_window_state()
    End Sub

    Private Sub btnMax_MouseEnter(sender As System.Object, e As System.EventArgs) Handles btnMax.MouseEnter
        ' Hover and leave images follow the current state, restore2/restore1 when maximized,
        ' max2/max1 otherwise.
        If _isMax Then
            btnMax.Image = My.Resources.restore2
        Else
            btnMax.Image = My.Resources.max2
        End If
    End Sub

    Private Sub btnMax_MouseLeave(sender As System.Object, e As System.EventArgs) Handles btnMax.MouseLeave
        If _isMax Then
            btnMax.Image = My.Resources.restore1
        Else
            btnMax.Image = My.Resources.max1
        End If
    End Sub

    'minimize  event
    Private Sub btnMin_MouseDown(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles btnMin.MouseDown
        btnMin.Image = My.Resources.min3
    End Sub

    Private Sub btnMin_MouseEnter(sender As System.Object, e As System.EventArgs) Handles btnMin.MouseEnter
        btnMin.Image = My.Resources.min2
    End Sub

    Private Sub btnMin_MouseLeave(sender As System.Object, e As System.EventArgs) Handles btnMin.MouseLeave
        btnMin.Image = My.Resources.min1
    End Sub

    Private Sub btnMin_MouseUp(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles btnMin.MouseUp
        btnMin.Image = My.Resources.min1
    End Sub

    Private Sub btnMin_Click(sender As System.Object, e As System.EventArgs) Handles btnMin.Click
        If Not Form Is Nothing Then
            Form.WindowState = FormWindowState.Minimized
        End If
    End Sub

    Private Sub commform_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' Lays out the title from the initial button flags.
        calcTitleWidth()
    End Sub


    Private Sub commform_Resize(sender As Object, e As System.EventArgs) Handles MyBase.Resize
        ' Recalculates the title width when the bar is resized.
        calcTitleWidth()
    End Sub

End Class
