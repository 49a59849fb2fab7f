''' <summary>
''' Conversion states Converting, Complete, Error or Waitting; Converting is zero.
''' </summary>
Public Enum iTunesStatus
    Converting
    Complete
    [Error]
    Waitting
End Enum
