''' <summary>
''' Recording source options: system sound, device sound, or both together.
''' </summary>
Public Enum RecordingFrom
    SystemSound
    DeviceSound
    Both
End Enum
