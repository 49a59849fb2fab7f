''' <summary>
''' Members take values from 0 in this order, so reordering changes any stored or compared number.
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
End Enum

Public Enum YouTubeVideoFormat
    videoHD
    videoMP4
    videoWEBM
    videoFLV
    video3GP
    video3D
    video4K
End Enum

Public Enum VimeoVideoFormat
    videoHD
    videoSD
    videoLD
End Enum

Public Enum YoukuVideoFromat
    videoHD
    videoSD
    videoLD
End Enum

Public Enum VevoVideoFromat
    videoHD
    videoSD
    videoLD
End Enum

Public Enum DailymotionVideoFormat
    video1080P
    video720P
    video480P
    video380P
    video240P
End Enum

''' <summary>
''' In each search filter, the first member has the value 0 and is the default for an unset field.
''' </summary>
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
End Enum
