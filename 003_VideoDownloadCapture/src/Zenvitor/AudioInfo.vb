' Holds audio track settings: an enable switch, a count, a choice between a track ID and a file,
' and an MplayerAID list.
Namespace Zenvitor
Public Class AudioInfo
    Public Property Enable() As Boolean = True
    Public Property Count() As Integer = 0
    Public Property AudioID() As Integer = 0
    Public Property AudioFile() As String = String.Empty
    Public Property UseAudioID() As Boolean = False
    Public Property MplayerAID As ArrayList = New ArrayList()
End Class
End Namespace
