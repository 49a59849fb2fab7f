''' <summary>
''' 画图方式
''' </summary>
Public Enum DrawStyle
    ''' <summary>
    ''' None is value 0, so a new DrawStyle starts as None.
    ''' </summary>
    None
    Rectangle
    Ellipse
    Arrow
    Text
    Line
    HighLight
    ImageFilter
End Enum
