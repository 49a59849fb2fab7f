' Collects file names and durations in two untyped lists, together with a converter preset and
' profile.
Imports VideoDownloadCapture.Converter
Namespace Zenvitor
Public Class VideoMergeInfo
    Public Property FullName() As ArrayList = New ArrayList()
    Public Property Duration() As ArrayList = New ArrayList()
    Public Property Preset() As Profile.Preset
    Public Property Profile() As Profile.ProfileInfo
End Class
End Namespace
