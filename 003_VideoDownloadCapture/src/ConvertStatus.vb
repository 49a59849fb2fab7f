''' <summary>
''' Conversion states; an unassigned variable holds Error, the zero-valued first member.
''' </summary>
Public Enum ConvertStatus
    [Error]
    Waitting
    Converting
    Complete
    Pause
    None
End Enum
