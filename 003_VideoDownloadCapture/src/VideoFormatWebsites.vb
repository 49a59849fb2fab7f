''' <summary>
''' Five named video websites, with YouTube first as the zero value.
''' </summary>
Public Enum VideoFormatWebsites
    YouTube
    Dailymotion
    Vimeo
    Youku
    Vevo
End Enum
