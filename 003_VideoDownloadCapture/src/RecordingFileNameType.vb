''' <summary>
''' Recording file names are either assigned automatically or asked for.
''' </summary>
Public Enum RecordingFileNameType
    Auto
    Ask
End Enum
