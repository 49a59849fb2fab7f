''' <summary>
''' Download states from Requesting through Converting; an unassigned variable holds Requesting.
''' </summary>
Public Enum DownloadStatus
    Requesting
    Downloading
    Complete
    Paused
    [Error]
    Waitting
    Converting
End Enum
