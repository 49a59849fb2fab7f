''' <summary>
''' Player states Playing, Paused or Stopped; Playing is the zero default.
''' </summary>
Public Enum PlayerStatus
    Playing
    Paused
    Stopped
End Enum
