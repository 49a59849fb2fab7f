Namespace EvneTia

    Public Class AudioRepeaterArgs

        Public Enum Channel As Integer
            Mono
            Stereo
            Surround
            Surround51
            HomeTheater71
        End Enum

        Public Enum Priority As Integer
            Normal
            High
            Realtime
        End Enum

        Public Property Channels As Channel = Channel.Stereo
        Public Property PriorityLevel As Priority = Priority.Normal
        Public Property SamplingRate As Integer = 44100
        Public Property BitsPerSample As Integer = 16
        Public Property BufferMs As Integer = 300
        Public Property Buffers As Integer = 12

    End Class

End Namespace
