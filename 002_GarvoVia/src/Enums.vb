''' <summary>
''' Lists the video sources, each site's download formats and the search filters. Each format enum
''' numbers its base members from zero and gives alias names the same value as a base member, so an
''' alias and its base compare equal. Turning a shared value back into a name, as ToString does, may
''' give either name.
''' </summary>
Public Enum FromType
    Search
    Download
    Record
    RTMP
    MMS
    RTSP
    M3U8
    F4M
    OnlineVideo
    VideoWebiste
End Enum

Public Enum YouTubeVideoFormat
    videoHD
    videoMP4
    videoWEBM
    videoFLV
    video3GP
    video3D
    video4K
    videoHD3072p
    MP3
    ' The names the application uses: its HD tile is y_MP4, its MP4 tile y_M4A.
    MP4HD = videoHD
    MP4 = videoMP4
    WEBM = videoWEBM
    FLV = videoFLV
    _3GP = video3GP
    _3D = video3D
    y_MP4 = videoHD
    y_M4A = videoMP4
    y_WebM = videoWEBM
    y_FLV = videoFLV
    y_3GP = video3GP
    y_3D = video3D
    y_4K = video4K
End Enum

Public Enum VimeoVideoFormat
    videoHD
    videoSD
    videoLD
    HD720p = videoHD
    SD640360 = videoSD
    LD = videoLD
    ''' <summary>
    ''' MP4 has value 1, the same as videoSD, not videoHD.
    ''' </summary>
    MP4 = videoSD
End Enum

Public Enum YoukuVideoFromat
    videoHD
    videoSD
    videoLD
    videoMP4
    videoFLV
    MP4 = videoMP4
End Enum

Public Enum VevoVideoFromat
    videoHD
    videoSD
    videoLD
    videoMOBILE
    ' Below 0, so a check of format >= 0 reads it as no format.
    none = -1
    MP4 = videoHD
End Enum

Public Enum DailymotionVideoFormat
    video1080P
    video720P
    video480P
    video380P
    video240P
    _1080p = video1080P
    _720p = video720P
    HQ = video480P
    SD = video380P
    LD = video240P
    MP4_480 = video480P
End Enum

Public Enum SearchVideoLastUpdate
    Any
    PastHour
    Past24Hours
    PastWeek
    PastMonth
    PastYear
End Enum

Public Enum SearchVideoQualityType
    AnyQuality
    HighQuality
End Enum

Public Enum SearchVideoDuration
    Any
    [Short]
    Medium
    [Long]
    ''' <summary>
    ''' Undefined and Any are both 0, so they compare equal.
    ''' </summary>
    Undefined = Any
End Enum
