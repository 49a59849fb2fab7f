''' <summary>
''' Message box kinds Critical, Information or Query, with Critical as zero.
''' </summary>
Public Enum MsgboxType
    Critical
    Information
    Query
End Enum
