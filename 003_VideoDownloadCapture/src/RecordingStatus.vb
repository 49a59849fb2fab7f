''' <summary>
''' 录制状态
''' </summary>
Public Enum RecordingStatus
    ''' <summary>
    ''' Recording is value 0, so a new RecordingStatus starts as Recording.
    ''' </summary>
    Recording
    Completed
    Paused
    Stopped
    Mute
End Enum
