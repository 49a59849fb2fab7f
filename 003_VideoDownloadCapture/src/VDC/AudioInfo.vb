Namespace VDC

    ''' <summary>
    ''' Audio info
    ''' </summary>
    Public Class AudioInfo


        ''' <summary>
        ''' Audio is on by default, unlike the other settings classes where Enabled starts False.
        ''' </summary>
        Public Property Enable() As Boolean = True

        Public Property Count() As Integer = 0

        ''' <summary>
        ''' used audio id
        ''' </summary>
        Public Property AudioID() As Integer = 0

        ''' <summary>
        ''' audio file path
        ''' </summary>
        Public Property AudioFile() As String = String.Empty

        ''' <summary>
        ''' use audio id
        ''' </summary>
        Public Property UseAudioID() As Boolean = False

        ''' <summary>
        ''' Each instance gets its own list; it is untyped, so readers must cast its items.
        ''' </summary>
        Public Property MplayerAID() As New ArrayList()

    End Class

End Namespace
