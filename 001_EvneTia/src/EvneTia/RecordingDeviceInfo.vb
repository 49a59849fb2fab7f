Namespace EvneTia

    Public Class RecordingDeviceInfo

        Public Property ID As Integer
        Public Property FullName As String = ""
        Public Property Description As String = ""
        Public Property SoundCard As String = ""
        Public Property ChannelID As Integer
        Public Property ChannelName As String = ""
        Public Property ChannelType As AudioSoundRecorder.enumInputChannelTypes
        Public Property DeviceType As DeviceType = DeviceType.Unknown

        Public Overrides Function ToString() As String
            Return Me.FullName & ", " & Me.ChannelName
        End Function

    End Class

End Namespace
