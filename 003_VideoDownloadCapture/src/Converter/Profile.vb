Namespace Converter
    ''' <summary>
    ''' The conversion profiles (output formats) and their presets. Only the types are here yet: the
    ''' Convert tab brings their members.
    ''' </summary>
    Partial Public Class Profile

        Partial Public Class ProfileInfo
        End Class

        Partial Public Class Preset
        End Class

    End Class
End Namespace
