Namespace VDC

    ''' <summary>
    ''' Subtitle info
    ''' </summary>
    Public Class SubtitleInfo

        ''' <summary>
        ''' Defaults come from the property initialisers, which read Config each time an instance is
        ''' built.
        ''' </summary>
        Public Sub New()

        End Sub

        Public Property Count() As Integer = 0

        Public Property Enabled() As Boolean = False

        ''' <summary>
        ''' subtitle file path
        ''' </summary>
        Public Property SubtitleFile() As String = String.Empty

        ''' <summary>
        ''' Font name
        ''' </summary>
        Public Property FontName() As [String] = Config.default_font_name

        'Final font file path
        Public Property FontPath() As String = Config.default_font_file

        ''' <summary>
        ''' Used subtitle id
        ''' </summary>
        Public Property SubtitleID() As Integer = 0

        ''' <summary>
        ''' Fixed defaults; no range check applies when size or position is set.
        ''' </summary>
        Public Property Size() As Double = 3

        Public Property Delay() As Integer = 0

        Public Property Pos() As Integer = 95

        ''' <summary>
        ''' If add the subtitle of video directly
        ''' </summary>
        Public Property UseSubtitleID() As Boolean = False

        ''' <summary>
        ''' subtitle file code
        ''' </summary>
        Public Property Encoding() As String = Config.default_subtitle_codepage

    End Class

End Namespace
