' VideoMergeInfo pairs two lists, FullName and Duration, that the constructor creates empty, with
' the Preset and Profile to use for the output.
Namespace VDC

    ''' <summary>
    ''' Trim info
    ''' </summary>
    Public Class VideoMergeInfo

        ''' <summary>
        ''' Preset and Profile are not set here, so they remain Nothing until assigned.
        ''' </summary>
        Public Sub New()
            FullName = New ArrayList()
            Duration = New ArrayList()
        End Sub

        Public Property FullName() As ArrayList

        Public Property Duration() As ArrayList

        Public Property Preset() As Converter.Profile.Preset

        Public Property Profile() As Converter.Profile.ProfileInfo

    End Class

End Namespace
