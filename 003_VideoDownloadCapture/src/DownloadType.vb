''' <summary>
''' Values follow declaration order from HTTP (0) to F4M (6); reordering renumbers them.
''' </summary>
Public Enum DownloadType
    HTTP        'HTTP download
    RTMP        'stream media
    MMS         'stream media
    RTSP        'stream media
    WGET
    M3U8        'stream media
    F4M         'stream media
End Enum
