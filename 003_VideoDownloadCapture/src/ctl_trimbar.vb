' A user control that maps an integer scale from Min to Max onto a horizontal track. It has a
' draggable mark for a single Value and two end buttons around a selection bar for a range.
' Positions and values are converted both ways through two pixels-per-unit scales, which Init
' recomputes from the current widths: Value2Pos and Range2Pos place controls from values, and
' Pos2Value and Pos2Range read values back after mouse drags. Drags raise ValueChanging or
' RangeChanging on every step, and ValueChanged, RangeMinChanged or RangeMaxChanged once the
' button is released. Resizing re-runs both placements so the layout follows the width.
Option Strict On
Partial Public Class ctl_trimbar


    ''' <summary>
    ''' Current mark value; the Value setter clamps it into Min..Max, while Pos2Value and
    ''' ChangeValue write it directly.
    ''' </summary>
    Private _value As Integer = 0
    Private _min As Integer = 0
    Private _max As Integer = 100

    ''' <summary>
    ''' Selected range bounds in the same units as Value; Pos2Range overwrites both together from
    ''' the selection bar's pixel extent.
    ''' </summary>
    Private _range_min As Integer = 0
    Private _range_max As Integer = 0
    Private _range_show As Boolean = True
    Private _range_enable As Boolean = True

#Region "None Range"
    Public Event ShowDebug(ByVal debugInfo As String)
    Public Event ValueChanged(ByVal value As Integer) '只有當滑鼠放開時才會營發事件。
    ''' <summary>
    ''' Raised from Pos2Value on each drag step of the mark and on a track click, before
    ''' ValueChanged.
    ''' </summary>
    Public Event ValueChanging(ByVal value As Integer)

    ''' <summary>
    ''' Cached widths and the mark's pixels-per-unit scale; Init refreshes them before every
    ''' placement so they follow resizes and Min/Max changes.
    ''' </summary>
    Private WidthMark As Integer = 0
    Private WidthTrackBar As Integer = 0
    Private One_WidthTrackBar As Double = 0.0
    ''' <summary>
    ''' Sets the value from code and announces it as a finished change; unlike the Value property it
    ''' assigns without clamping to Min..Max, and canMove_Mark is set only for the duration of the
    ''' call.
    ''' </summary>
    Public Sub ChangeValue(ByVal value As Integer)
        canMove_Mark = True
        _value = value
        Value2Pos()
        RaiseEvent ValueChanged(value)
        canMove_Mark = False

    End Sub

#End Region

#Region "Range"
    Public Event RangeMinChanged(ByVal min As Integer)
    Public Event RangeMaxChanged(ByVal max As Integer)
    Public Event RangeChanging(ByVal min As Integer, ByVal max As Integer)
    ''' <summary>
    ''' Scale for the range ends: the selection spans the whole track width, whereas the mark's left
    ''' edge can only travel the track width minus its own width.
    ''' </summary>
    Dim WidthSelectedRange As Integer = 0
    Dim One_WidthSelectedRange As Double = 0.0


    Property ShowRange() As Boolean
        Get
            Return _range_show
        End Get
        Set(value As Boolean)
            ' Hiding covers both end buttons and the bar; the stored range values are kept.
            _range_show = value
            btnRangeLeft.Visible = value
            btnRangeRight.Visible = value
            picSelectionRange.Visible = value
        End Set
    End Property
    Property EnableRange() As Boolean
        Get
            Return _range_enable
        End Get
        Set(value As Boolean)
            ' Disabling greys the parts and also makes btnRange_MouseMove ignore drags;
            ' re-enabling paints the bar blue, replacing any colour set through ColorRange.
            _range_enable = value

            If value Then
                btnRangeLeft.Enabled = value
                btnRangeLeft.BackColor = Color.Yellow
                btnRangeRight.Enabled = value
                btnRangeRight.BackColor = Color.Yellow
                picSelectionRange.Enabled = value
                picSelectionRange.BackColor = Color.Blue
            Else
                btnRangeLeft.Enabled = value
                btnRangeLeft.BackColor = Color.Silver
                btnRangeRight.Enabled = value
                btnRangeRight.BackColor = Color.Silver
                picSelectionRange.Enabled = value
                picSelectionRange.BackColor = Color.Silver
            End If
        End Set

    End Property

#End Region

#Region "Const"
    Property Value() As Integer
        Get
            Return _value
        End Get
        Set(ByVal value As Integer)
            ' Clamping happens before assignment, e.g. with Min 0 and Max 100, a value of 150
            ' stores 100 and moves the mark to the right end.
            If value > Max Then value = Max
            If value < Min Then value = Min
            _value = value
            '影響 btnMark 的位置.
            Value2Pos()
        End Set
    End Property
    Property Min() As Integer
        Get
            Return _min
        End Get
        Set(ByVal value As Integer)
            ' Values at or above Max fall back to 0, so when raising both bounds above the current
            ' Max, set Max first and then Min.
            If value >= Max Then value = 0
            _min = value
        End Set
    End Property
    Property Max() As Integer
        Get
            Return _max
        End Get
        Set(ByVal value As Integer)
            ' Max must stay strictly above Min, which keeps the Max - Min divisor in Init
            ' non-zero; changing Min or Max moves nothing until the next Value2Pos or Range2Pos.
            If value <= Min Then Throw New Exception("Max must greater than min")
            _max = value
        End Set
    End Property
    Property SelectedRangeMin() As Integer
        Get
            Return _range_min
        End Get
        Set(ByVal value As Integer)
            ' Values below Min are raised to Min before Range2Pos redraws the buttons and bar.
            If value <= Min Then value = Min
            If value >= SelectedRangeMax Then value = Min
            _range_min = value
            '影響 btnRangeLeft 的位置.
            Range2Pos()
        End Set
    End Property
    Property SelectedRangeMax() As Integer
        Get
            Return _range_max
        End Get
        Set(ByVal value As Integer)
            ' Values above Max are lowered to Max before Range2Pos redraws the buttons and bar.
            If value >= Max Then value = Max
            If value <= SelectedRangeMin Then value = Max

            _range_max = value
            '影響 btnRangeRight 的位置.
            Range2Pos()
        End Set
    End Property
    Property ColorRange() As Color
        Get
            Return picSelectionRange.BackColor
        End Get
        Set(value As Color)
            ' The EnableRange setter later overwrites this with its own blue or silver.
            picSelectionRange.BackColor = value
        End Set
    End Property
    Property ColorTrackbar() As Color
        Get
            Return picTrakbarTracked.BackColor

        End Get
        Set(value As Color)
            picTrakbarTracked.BackColor = value
        End Set
    End Property
#End Region

#Region "Public sub/function"
    Private Enum RangeType
        none
        left
        right
    End Enum
    ''' <summary>
    ''' Smallest allowed gap, in value units, between the two range ends; btnRange_MouseMove
    ''' converts it to pixels with One_WidthSelectedRange.
    ''' </summary>
    Private _MinbetweenSelectedRangeMinAndMax As Integer = 0
    Property MinbetweenSelectedRangeMinAndMax() As Integer
        Get
            Return _MinbetweenSelectedRangeMinAndMax
        End Get
        Set(ByVal value As Integer)
            _MinbetweenSelectedRangeMinAndMax = value

        End Set
    End Property
    Sub New()

        ' 此為設計工具所需的呼叫。
        InitializeComponent()

        ' 在 InitializeComponent() 呼叫之後加入任何初始設定。
        Init()

        ' Initial layout: the mark and the filled part start at the track's left edge, and the
        ' selection bar covers the whole track. The left button ends where the bar starts, and the
        ' right button starts where it ends.
        btnMark.Left = picTrackBar.Left
        picTrakbarTracked.Left = picTrackBar.Left
        picTrakbarTracked.Width = 0
        picSelectionRange.Left = picTrackBar.Left
        picSelectionRange.Width = picTrackBar.Width
        btnRangeLeft.Left = picSelectionRange.Left - btnRangeLeft.Width
        btnRangeRight.Left = picSelectionRange.Left + picSelectionRange.Width
    End Sub
    Private Sub Init()
        WidthMark = btnMark.Width
        WidthTrackBar = picTrackBar.Width
        WidthSelectedRange = picSelectionRange.Width
        '每一單位,對應的像素.

        One_WidthTrackBar = (WidthTrackBar - WidthMark) / (Max - Min)
        ' Example: a 210 px track, a 10 px mark, Min 0 and Max 100 give 2 px per unit for the mark
        ' and 2.1 px per unit for the range ends.
        One_WidthSelectedRange = WidthTrackBar / (Max - Min)
        debug()
    End Sub
    ''' <summary>
    ''' 根據btnMark的位置來設定Value的值.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Pos2Value()
        With btnMark
            ' Inverse of Value2Pos: the mark's offset from the track divided by the scale. CInt
            ' rounds half to even, so at 2 px per unit an offset of 101 px yields 50.
            Dim w As Integer = .Left - picTrackBar.Left
            _value = CInt(w / One_WidthTrackBar + Min)
        End With
        RaiseEvent ValueChanging(Value)
        debug()
    End Sub
    ''' <summary>
    ''' 根據 Value 的大小重設 btnMark 的位置與 picTrakbarTracked 的大小.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Value2Pos()
        ' Init runs first so the scale reflects the current widths and Min/Max.
        Init()

        ' Example: with track Left 5, scale 2, Min 0 and Value 50, the mark goes to 105 and the
        ' filled part grows to 100 px.
        btnMark.Left = CInt(picTrackBar.Left + (Value - Min) * One_WidthTrackBar)
        picTrakbarTracked.Width = btnMark.Left - picTrackBar.Left
    End Sub
    ''' <summary>
    ''' 根據 picSelectionRange 的 Left 與 Width 設定 Min 與 Max
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Pos2Range(ByVal which As RangeType)
        With picSelectionRange
            ' The offsets of the bar's start and end from the track's left edge map to the range
            ' values; at 2.1 px per unit, a bar from offset 42 to 168 gives 20 and 80.
            Dim left_width As Integer = .Left - picTrackBar.Left
            Dim right_width As Integer = .Left + .Width - picTrackBar.Left
            _range_min = CInt(left_width / One_WidthSelectedRange + Min)
            _range_max = CInt(right_width / One_WidthSelectedRange + Min)

            ' The which argument names the released end; none, passed while dragging, raises only
            ' RangeChanging.
            Select Case which
                Case RangeType.left
                    RaiseEvent RangeMinChanged(_range_min)
                Case RangeType.right
                    RaiseEvent RangeMaxChanged(_range_max)
            End Select
            RaiseEvent RangeChanging(SelectedRangeMin, SelectedRangeMax)
            debug()
        End With
    End Sub

    ''' <summary>
    ''' 相反 Pos2Range().
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Range2Pos()
        Init()
        With btnRangeLeft
            ' SelectedRangeMin is marked by the left button's right edge, hence the subtraction of
            ' its width; SelectedRangeMax is marked by the right button's left edge.
            .Left = CInt(picTrackBar.Left - .Width + (SelectedRangeMin - Min) * One_WidthSelectedRange)
        End With
        With btnRangeRight
            .Left = CInt(picTrackBar.Left + (SelectedRangeMax - Min) * One_WidthSelectedRange)
        End With
        ' The bar fills the gap between the two buttons, the same layout btnRange_MouseMove
        ' produces.
        Dim w As Integer = btnRangeRight.Left - btnRangeLeft.Left - btnRangeLeft.Width
        With picSelectionRange
            .Left = btnRangeLeft.Left + btnRangeLeft.Width
            .Width = w
        End With
    End Sub

    ''' <summary>
    ''' Builds a multi-line dump of sizes, scales, values and positions and hands it to any
    ''' ShowDebug handler; Init, Pos2Value and Pos2Range call it.
    ''' </summary>
    Private Sub debug()
        Dim str = "WidthTrackBar=" & WidthTrackBar & ", WidthSelectedRange=" & WidthSelectedRange & vbCrLf & _
        "One_WidthTrackBar=" & One_WidthTrackBar.ToString() & ", One_WidthSelectedRange=" & One_WidthSelectedRange.ToString()

        str &= vbCrLf & "# Max Value=" & Max.ToString()
        str &= vbCrLf & "# Min Value=" & Min.ToString()

        str &= vbCrLf & "# Value=" & Value.ToString()

        str &= vbCrLf & vbCrLf & "btnMark.Location=" & btnMark.Location.ToString()
        str &= vbCrLf & "btnRangeLeft.Location=" & btnRangeLeft.Location.ToString() & ", btnRangeLeft.Size=" & btnRangeLeft.Size.ToString()
        str &= vbCrLf & "btnRangeRight.Location=" & btnRangeRight.Location.ToString() & ", btnRangeRight.Size=" & btnRangeRight.Size.ToString()
        str &= vbCrLf & "picSelectionRange.Width=" & picSelectionRange.Width

        str &= vbCrLf & vbCrLf & "=========== Range==========="
        str &= vbCrLf & "picSelectionRange.width=" & picSelectionRange.Width
        str &= vbCrLf & "left_width=" & (picSelectionRange.Left - picTrackBar.Left)
        str &= vbCrLf & "right_width=" & (picSelectionRange.Left + picSelectionRange.Width - picTrackBar.Left)

        str &= vbCrLf & "SelectedRangeMin=" & SelectedRangeMin
        str &= vbCrLf & "SelectedRangeMax=" & SelectedRangeMax

        str &= vbCrLf & "SelectedRangeMax-SelectedRangeMin=" & (SelectedRangeMax - SelectedRangeMin)

        RaiseEvent ShowDebug(str)
    End Sub

#End Region

#Region "Event"
    ''' <summary>
    ''' Handles both the control's and the track's resize, so the mark and range are re-placed with
    ''' scales recomputed by Init.
    ''' </summary>
    Private Sub TrimBar_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Resize, picTrackBar.Resize
        Value2Pos()
        Range2Pos()
    End Sub



#Region "Mouse Event"
    ''' <summary>
    ''' Set on mouse down on the mark and cleared on mouse up; the mark's MouseMove moves it only
    ''' while this is set.
    ''' </summary>
    Property canMove_Mark As Boolean = False

    Private Sub btnMark_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnMark.MouseDown
        canMove_Mark = True
    End Sub


    Private Sub btnMark_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnMark.MouseMove
        If Not canMove_Mark Then Return
        With btnMark
            ' e.X is relative to the button, so this centres the button under the cursor: Left
            ' 100, width 10 and e.X 8 give 103.
            Dim w As Integer = CInt(.Left - .Width / 2 + e.X)
            ' Both bounds keep the mark's whole width on the track.
            If w <= picTrackBar.Left Then w = picTrackBar.Left
            If w >= (picTrackBar.Left + picTrackBar.Width - .Width) Then w = (picTrackBar.Left + picTrackBar.Width - .Width)

            .Left = w
            picTrakbarTracked.Width = w - picTrakbarTracked.Left
            Pos2Value()
        End With
    End Sub
    Private Sub btnMark_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnMark.MouseUp
        ' On release, the value reached by the last MouseMove is reported once.
        RaiseEvent ValueChanged(Value)
        canMove_Mark = False
    End Sub
    ''' <summary>
    ''' Shared by both range buttons and set on either one's mouse down.
    ''' </summary>
    Dim canMove_Range As Boolean = False
    Private Sub btnRangeLeft_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnRangeLeft.MouseDown, btnRangeRight.MouseDown
        canMove_Range = True
    End Sub

    Private Sub btnRange_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnRangeLeft.MouseMove, btnRangeRight.MouseMove
        If canMove_Range Then
            If EnableRange Then
                With CType(sender, Button)
                    Dim w As Integer = CInt(.Left - .Width / 2 + e.X)
                    If sender Is btnRangeLeft Then
                        ' The left button may move until its right edge meets the track start.
                        If w <= (picTrackBar.Left - .Width) Then w = picTrackBar.Left - .Width

                        ' Holds the left button back so that at least
                        ' MinbetweenSelectedRangeMinAndMax units remain; a gap of 5 at 2 px per
                        ' unit keeps the bar at least 10 px wide.
                        If ((w + .Width) >= (btnRangeRight.Left - Me.MinbetweenSelectedRangeMinAndMax * One_WidthSelectedRange)) Then
                            w = CInt(btnRangeRight.Left - .Width - (MinbetweenSelectedRangeMinAndMax * One_WidthSelectedRange))
                        End If
                    End If
                    If sender Is btnRangeRight Then
                        ' The right button's left edge may go as far as the track's right end.
                        If w >= ((picTrackBar.Left + picTrackBar.Width)) Then w = (picTrackBar.Left + picTrackBar.Width)
                        If w <= ((btnRangeLeft.Left + btnRangeLeft.Width) + Me.MinbetweenSelectedRangeMinAndMax * One_WidthSelectedRange) Then
                            w = CInt((btnRangeLeft.Left + btnRangeLeft.Width) + (MinbetweenSelectedRangeMinAndMax * One_WidthSelectedRange))
                        End If
                    End If
                    .Left = w

                    Dim w_Range As Integer = btnRangeRight.Left - btnRangeLeft.Left - btnRangeLeft.Width
                    With picSelectionRange
                        .Left = btnRangeLeft.Left + btnRangeLeft.Width
                        .Width = w_Range
                    End With
                End With
                ' The values update on every move and raise RangeChanging; the end-specific events
                ' wait for mouse up.
                Pos2Range(RangeType.none)
            End If
        End If
    End Sub
    Private Sub btnRangeLeft_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnRangeLeft.MouseUp, btnRangeRight.MouseUp
        canMove_Range = False
        ' Recomputes both values, then raises the event for the released end followed by
        ' RangeChanging.
        If sender Is btnRangeLeft Then Pos2Range(RangeType.left)
        If sender Is btnRangeRight Then Pos2Range(RangeType.right)
    End Sub
    
    

    Private Sub picTrackBar_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picTrackBar.MouseDown, picTrakbarTracked.MouseDown
        ' A click on the track or its filled part moves the mark so it centres on the click; both
        ' start at the same Left, so e.X from either maps alike. The value is reported at once
        ' through ValueChanging and ValueChanged.
        Dim w As Integer = CInt(picTrackBar.Left + e.X - btnMark.Width / 2)
        If w <= picTrackBar.Left Then w = picTrackBar.Left
        If w >= (picTrackBar.Left + picTrackBar.Width - btnMark.Width) Then w = (picTrackBar.Left + picTrackBar.Width - btnMark.Width)
        btnMark.Left = w
        picTrakbarTracked.Width = btnMark.Left - picTrakbarTracked.Left
        Pos2Value()
        RaiseEvent ValueChanged(Value)
    End Sub

#End Region

#End Region

End Class
