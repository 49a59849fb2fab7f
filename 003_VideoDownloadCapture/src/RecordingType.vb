''' <summary>
''' 录制声音文件的类型
''' </summary>
Public Enum RecordingType
    ''' <summary>
    ''' Audio is value 0 and the default; Video is 1.
    ''' </summary>
    Audio
    Video
End Enum
