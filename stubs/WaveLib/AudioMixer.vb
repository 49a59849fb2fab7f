' Stand-in for the WaveLib mixer library (winmm), reached only on the Windows XP path of EvneTia.
' It lists the recording inputs of the AudioSoundRecorder stand-in's device source.
Namespace WaveLib.AudioMixer

    Public Enum MixerType
        Recording
        Playback
    End Enum

    Public Class Mixer
        Public ReadOnly Property Devices As New List(Of String)
        Public ReadOnly Property DeviceIdDefault As Integer

        Public Sub New(ByVal type As MixerType)
            Dim asr As New Global.AudioSoundRecorder.AudioSoundRecorder
            asr.InitRecordingSystem()
            If type = MixerType.Recording Then
                For i As Integer = 0 To asr.GetInputDevicesCount() - 1
                    Devices.Add(asr.GetInputDeviceDesc(i))
                Next
            Else
                For i As Integer = 0 To asr.GetOutputDevicesCount() - 1
                    Devices.Add(asr.GetOutputDeviceDesc(i))
                Next
            End If
            asr.Dispose()
        End Sub
    End Class

End Namespace
