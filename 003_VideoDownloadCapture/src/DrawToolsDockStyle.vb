''' <summary>
''' 工具条的停靠模式
''' </summary>
Public Enum DrawToolsDockStyle
    ''' <summary>
    ''' None is value 0, so a new dock style starts as None.
    ''' </summary>
    None
    Top
    BottomUp
    Bottom
End Enum
