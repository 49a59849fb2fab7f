''' <summary>
''' Names four menus, Trim, Crop, Effect and Subtitle, with Trim as zero.
''' </summary>
Public Enum LastMenu
    Trim
    Crop
    Effect
    Subtitle
End Enum
