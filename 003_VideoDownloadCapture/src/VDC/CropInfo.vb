' CropInfo holds a crop as margins cut from an original frame, along with the sizes and locations
' used to lay out the pieces when a player is resized. Width and Height are not stored. They are
' computed from the original size minus the opposite margins, so they change whenever any of those
' inputs change. The constructor starts everything disabled and zeroed. ToString reports only the
' two scale values and the four margins.
Namespace VDC

    ''' <summary>
    ''' Crop info
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CropInfo

        ''' <summary>
        ''' Assigning Nothing to the Point and Size structures sets them to their zero value, not to
        ''' null.
        ''' </summary>
        Public Sub New()
            Me.Enabled = False
            Me.OriginalWidth = 0
            Me.OriginalHeight = 0
            Me.Top = 0
            Me.Bottom = 0
            Me.Left = 0
            Me.Right = 0
            Me.OneWidth = 0
            Me.OneHeight = 0
            Me.TopLocation = Nothing
            Me.TopSize = Nothing
            Me.LeftLocation = Nothing
            Me.LeftSize = Nothing
            Me.RightLocation = Nothing
            Me.RightSize = Nothing
            Me.BottomLocation = Nothing
            Me.BottomSize = Nothing
            Me.PlayerSize = Nothing
            Me.PlayerLocation = Nothing
            Me.FormSize = Nothing
        End Sub

        ''' <summary>
        ''' if crop is enabled
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Enabled() As Boolean

        Public Property OriginalWidth() As Integer

        Public Property OriginalHeight() As Integer

        Public Property Top() As Integer

        Public Property Bottom() As Integer

        Public Property Left() As Integer

        Public Property Right() As Integer

        ''' <summary>
        ''' Get web camera caputre window's width
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property Width() As Integer
            Get
                ' For example, OriginalWidth 640 with Left 20 and Right 30 gives 590. Nothing
                ' clamps the result, so margins larger than the original width make it negative.
                Return Me.OriginalWidth - Me.Left - Me.Right
            End Get
        End Property

        ''' <summary>
        ''' Get web camera caputre window's height
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property Height() As Integer
            Get
                ' For example, OriginalHeight 480 with Top 10 and Bottom 40 gives 430. The same
                ' lack of clamping applies.
                Return Me.OriginalHeight - Me.Top - Me.Bottom
            End Get
        End Property

        Public Property OneWidth() As Double

        Public Property OneHeight() As Double

        '**************************for resize player**************************
        Public Property TopLocation() As System.Drawing.Point

        Public Property TopSize() As System.Drawing.Size

        Public Property LeftLocation() As System.Drawing.Point

        Public Property LeftSize() As System.Drawing.Size

        Public Property RightLocation() As System.Drawing.Point

        Public Property RightSize() As System.Drawing.Size

        Public Property BottomLocation() As System.Drawing.Point

        Public Property BottomSize() As System.Drawing.Size

        Public Property PlayerSize() As System.Drawing.Size

        Public Property PlayerLocation() As System.Drawing.Point

        Public Property FormSize() As System.Drawing.Size

        Public Overrides Function ToString() As String
            ' Enabled, the original dimensions and the layout points and sizes are left out of
            ' this text.
            Return "{OneWidth=" & Me.OneWidth & ", OneHeight=" & Me.OneHeight & "} # {Top=" & Me.Top & _
                    ", Right=" & Me.Right & ", Left=" & Me.Left & ", Buttom=" & Me.Bottom & "}"
        End Function
    End Class

End Namespace
