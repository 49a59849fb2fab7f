' Stand-in for the maker's progress bar control (ZenvitorProgressBar.SmartProgressBar). It has only the
' members Video Download Capture calls: a bar with a border style, block spacing and fill colour that
' paints Value of Maximum (Long; default 100; Value kept within 0..Maximum) and the percent as text.
Imports System.Drawing
Imports System.Windows.Forms

Namespace ZenvitorProgressBar

    Public Enum TProgressBarBorderStyle
        basNothing
        Flat
        StandardSunken
    End Enum

    Public Class SmartProgressBar
        Inherits Control

        Private _style As TProgressBarBorderStyle = TProgressBarBorderStyle.Flat
        Private _blockSpace As Integer = 0
        Private _fillColor As Color = Color.SteelBlue
        Private _maximum As Long = 100
        Private _value As Long = 0

        Public Sub New()
            SetStyle(ControlStyles.OptimizedDoubleBuffer Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.UserPaint Or ControlStyles.ResizeRedraw, True)
            BackColor = Color.White
        End Sub

        Public Property ProgressBarBoderStyle As TProgressBarBorderStyle
            Get
                Return _style
            End Get
            Set(value As TProgressBarBorderStyle)
                _style = value
                Repaint()
            End Set
        End Property

        Public Property ProgressBarBlockSpace As Integer
            Get
                Return _blockSpace
            End Get
            Set(value As Integer)
                _blockSpace = Math.Max(0, value)
                Repaint()
            End Set
        End Property

        Public Property ProgressBarFillColor As Color
            Get
                Return _fillColor
            End Get
            Set(value As Color)
                _fillColor = value
                Repaint()
            End Set
        End Property

        Public Property Maximum As Long
            Get
                Return _maximum
            End Get
            Set(value As Long)
                _maximum = Math.Max(0, value)
                If _value > _maximum Then _value = _maximum
                Repaint()
            End Set
        End Property

        Public Property Value As Long
            Get
                Return _value
            End Get
            Set(value As Long)
                _value = Math.Min(Math.Max(0, value), _maximum)
                Repaint()
            End Set
        End Property

        ' Callers set Value from worker threads too; the repaint is always asked for on the UI thread.
        Private Sub Repaint()
            If IsHandleCreated AndAlso InvokeRequired Then
                BeginInvoke(New MethodInvoker(AddressOf Invalidate))
            ElseIf Not InvokeRequired Then
                Invalidate()
            End If
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            Dim g As Graphics = e.Graphics
            Dim inner As Rectangle = ClientRectangle
            Select Case _style
                Case TProgressBarBorderStyle.Flat
                    ControlPaint.DrawBorder(g, ClientRectangle, Color.Gray, ButtonBorderStyle.Solid)
                    inner.Inflate(-1, -1)
                Case TProgressBarBorderStyle.StandardSunken
                    ControlPaint.DrawBorder3D(g, ClientRectangle, Border3DStyle.SunkenOuter)
                    inner.Inflate(-1, -1)
            End Select
            If inner.Width <= 0 OrElse inner.Height <= 0 Then Return
            Dim fraction As Double = If(_maximum > 0, _value / _maximum, 0)
            Dim filled As Integer = CInt(inner.Width * fraction)
            Using b As New SolidBrush(_fillColor)
                If _blockSpace <= 0 Then
                    g.FillRectangle(b, inner.X, inner.Y, filled, inner.Height)
                Else
                    ' Blocks as wide as the bar is high, with the given space between them.
                    Dim blockWidth As Integer = Math.Max(2, inner.Height)
                    Dim x As Integer = 0
                    While x < filled
                        g.FillRectangle(b, inner.X + x, inner.Y, Math.Min(blockWidth, filled - x), inner.Height)
                        x += blockWidth + _blockSpace
                    End While
                End If
            End Using
            TextRenderer.DrawText(g, CInt(Math.Floor(fraction * 100)) & "%", Font, inner, ForeColor,
                                  TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter Or TextFormatFlags.SingleLine)
        End Sub

    End Class

End Namespace
