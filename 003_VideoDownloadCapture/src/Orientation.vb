''' <summary>
''' A two-way choice between Top and Bottom, with Top as the default.
''' </summary>
Public Enum Orientation
    Top
    Bottom
End Enum
