' Holds subtitle options: a choice between a file and a track ID, plus font, size, delay, position
' and encoding. Font and encoding defaults are read from Config when an instance is created.
Namespace Zenvitor
Public Class SubtitleInfo
    Public Property Count() As Integer = 0
    Public Property Enabled() As Boolean = False
    Public Property SubtitleFile() As String = String.Empty
    Public Property FontName() As String = Config.default_font_name
    Public Property FontPath() As String = Config.default_font_file
    Public Property SubtitleID() As Integer = 0
    Public Property Size() As Double = 3
    Public Property Delay() As Integer = 0
    Public Property Pos() As Integer = 95
    Public Property UseSubtitleID() As Boolean = False
    Public Property Encoding() As String = Config.default_subtitle_codepage
End Class
End Namespace
