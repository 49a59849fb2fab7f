' Enumerations that classify audio devices and select the capture type and the sound source.
Namespace EvneTia

    Public Enum DeviceType As Integer
        'Playback Device.
        Playback_Speakers
        Playback_SpeakersDefault
        Playback_ZenvitorDevice

        'Recording Device.
        Recording_Microphone
        Recording_ZenvitorDevice
        Unknown
    End Enum
    Public Enum RecordType As Integer
        Video
        Audio
    End Enum
    Public Enum RecordFrom As Integer
        SystemSound
        DeviceSound
        ''' <summary>
        ''' Form1 passes this value when both source checkboxes are ticked.
        ''' </summary>
        BothSystemAndDevice
    End Enum

End Namespace
