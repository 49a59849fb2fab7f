''' <summary>
''' Lists mouse button events, left or right, down or up, plus None.
''' </summary>
Public Enum ButtonStatus
    LeftDown
    LeftUp
    RightDown
    RightUp
    None
End Enum
