''' <summary>
''' Resize handles: None, four edges, four corners, or All; None is zero.
''' </summary>
Public Enum SizeGrip
    None
    Top
    Bottom
    Left
    Right

    TopLeft
    TopRight
    BottomLeft
    BottomRight

    All
End Enum
