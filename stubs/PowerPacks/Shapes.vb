' Stand-in for Visual Basic Power Packs' shapes (Microsoft.VisualBasic.PowerPacks): ShapeContainer, a
' control that paints the shapes it holds, and the two shapes Video Download Capture uses,
' RectangleShape (a frame with border colour, width and dash style) and OvalShape (a filled oval).
' Only the members the program calls; changing a shape repaints its container.
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms

Namespace Microsoft.VisualBasic.PowerPacks

    Public Enum FillStyle
        Transparent
        Solid
    End Enum

    Public MustInherit Class Shape
        Private _location As Point
        Private _size As Size = New Size(75, 23)
        Private _borderColor As Color = SystemColors.WindowText
        Friend Container As ShapeContainer

        Public Property Name As String

        Public Property Location As Point
            Get
                Return _location
            End Get
            Set(value As Point)
                _location = value
                Changed()
            End Set
        End Property

        Public Property Size As Size
            Get
                Return _size
            End Get
            Set(value As Size)
                _size = value
                Changed()
            End Set
        End Property

        Public Property BorderColor As Color
            Get
                Return _borderColor
            End Get
            Set(value As Color)
                _borderColor = value
                Changed()
            End Set
        End Property

        Protected Sub Changed()
            If Container IsNot Nothing Then Container.Invalidate()
        End Sub

        Friend MustOverride Sub Paint(g As Graphics)
    End Class

    Public Class RectangleShape
        Inherits Shape

        Private _borderStyle As DashStyle = DashStyle.Solid
        Private _borderWidth As Integer = 1

        Public Property BorderStyle As DashStyle
            Get
                Return _borderStyle
            End Get
            Set(value As DashStyle)
                _borderStyle = value
                Changed()
            End Set
        End Property

        Public Property BorderWidth As Integer
            Get
                Return _borderWidth
            End Get
            Set(value As Integer)
                _borderWidth = value
                Changed()
            End Set
        End Property

        ' The pen runs inside the shape's bounds, so a frame of width W fills its outer W pixels.
        Friend Overrides Sub Paint(g As Graphics)
            If _borderWidth <= 0 Then Return
            Using p As New Pen(BorderColor, _borderWidth) With {.DashStyle = _borderStyle, .Alignment = PenAlignment.Inset}
                g.DrawRectangle(p, New Rectangle(Location, Size))
            End Using
        End Sub
    End Class

    Public Class OvalShape
        Inherits Shape

        Private _fillColor As Color = Color.Transparent
        Private _fillStyle As FillStyle = FillStyle.Transparent

        Public Property BackColor As Color
        Public Property FillGradientColor As Color
        Public Property SelectionColor As Color

        Public Property FillColor As Color
            Get
                Return _fillColor
            End Get
            Set(value As Color)
                _fillColor = value
                Changed()
            End Set
        End Property

        Public Property FillStyle As FillStyle
            Get
                Return _fillStyle
            End Get
            Set(value As FillStyle)
                _fillStyle = value
                Changed()
            End Set
        End Property

        Friend Overrides Sub Paint(g As Graphics)
            Dim r As New Rectangle(Location, Size)
            g.SmoothingMode = SmoothingMode.AntiAlias
            If _fillStyle = FillStyle.Solid Then
                Using b As New SolidBrush(_fillColor)
                    g.FillEllipse(b, r)
                End Using
            End If
            Using p As New Pen(BorderColor)
                g.DrawEllipse(p, r)
            End Using
        End Sub
    End Class

    Public Class ShapeContainer
        Inherits UserControl

        Private ReadOnly _shapes As New ShapeCollection(Me)

        Public Sub New()
            SetStyle(ControlStyles.OptimizedDoubleBuffer Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.UserPaint Or ControlStyles.SupportsTransparentBackColor, True)
            BackColor = Color.Transparent
        End Sub

        Public ReadOnly Property Shapes As ShapeCollection
            Get
                Return _shapes
            End Get
        End Property

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            For Each s As Shape In _shapes
                s.Paint(e.Graphics)
            Next
        End Sub
    End Class

    Public Class ShapeCollection
        Inherits System.Collections.ObjectModel.Collection(Of Shape)

        Private ReadOnly _owner As ShapeContainer

        Friend Sub New(owner As ShapeContainer)
            _owner = owner
        End Sub

        Public Sub AddRange(shapes As Shape())
            For Each s As Shape In shapes
                Add(s)
            Next
        End Sub

        Protected Overrides Sub InsertItem(index As Integer, item As Shape)
            MyBase.InsertItem(index, item)
            item.Container = _owner
            _owner.Invalidate()
        End Sub

        Protected Overrides Sub RemoveItem(index As Integer)
            Me(index).Container = Nothing
            MyBase.RemoveItem(index)
            _owner.Invalidate()
        End Sub
    End Class

End Namespace
