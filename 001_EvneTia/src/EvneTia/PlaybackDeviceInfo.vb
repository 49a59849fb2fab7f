Namespace EvneTia

    Public Class PlaybackDeviceInfo

        Public Property ID As Integer
        Public Property FullName As String = ""
        Public Property Description As String = ""
        Public Property SoundCard As String = ""
        Public Property DeviceType As DeviceType = DeviceType.Playback_Speakers

        Public Overrides Function ToString() As String
            Return Me.FullName
        End Function

    End Class

End Namespace
