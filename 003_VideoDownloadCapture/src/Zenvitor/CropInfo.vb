' Holds crop margins for a frame of known original size and works out the cropped size from them.
' It also carries on-screen locations and sizes for layout, which are only stored here.
Namespace Zenvitor
Public Class CropInfo
    Public Property Enabled() As Boolean = False
    Public Property OriginalWidth() As Integer = 0
    Public Property OriginalHeight() As Integer = 0
    Public Property Top() As Integer = 0
    Public Property Bottom() As Integer = 0
    Public Property Left() As Integer = 0
    Public Property Right() As Integer = 0
    ''' <summary>
    ''' Cropped width is the original width minus both side margins, for example 1280 - 40 - 40 =
    ''' 1200. Nothing is clamped, so margins larger than the original give a negative width.
    ''' </summary>
    Public ReadOnly Property Width() As Integer
        Get
            Return OriginalWidth - Left - Right
        End Get
    End Property
    ''' <summary>
    ''' The same rule applies vertically: an original height of 720 with Top 60 and Bottom 60 gives
    ''' 600.
    ''' </summary>
    Public ReadOnly Property Height() As Integer
        Get
            Return OriginalHeight - Top - Bottom
        End Get
    End Property
    Public Property OneWidth() As Double = 0
    Public Property OneHeight() As Double = 0
    Public Property TopLocation As Point = New Point()
    Public Property TopSize As Size = New Size()
    Public Property LeftLocation As Point = New Point()
    Public Property LeftSize As Size = New Size()
    Public Property RightLocation As Point = New Point()
    Public Property RightSize As Size = New Size()
    Public Property BottomLocation As Point = New Point()
    Public Property BottomSize As Size = New Size()
    Public Property PlayerSize As Size = New Size()
    Public Property PlayerLocation As Point = New Point()
    Public Property FormSize As Size = New Size()

    ''' <summary>
    ''' The text lists only the two per-unit scale values and the four margins, not the derived size
    ''' or the layout fields.
    ''' </summary>
    Overrides Function toString() As String
        Return "{OneWidth=" & OneWidth & ", OneHeight=" & OneHeight & "} # {Top=" & Top & ", Right=" & Right & ", Left=" & Left & ", Buttom=" & Bottom & "}"
    End Function
End Class
End Namespace
