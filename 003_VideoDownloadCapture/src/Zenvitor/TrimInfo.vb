' Holds a trim range as integer start and end times, along with DateTime values named for picker
' controls.
Namespace Zenvitor
Public Class TrimInfo
    Public Property Enabled() As Boolean = False
    Public Property StartTime() As Integer = 0
    Public Property EndTime() As Integer = 0
    Public Property StartTime_DateTimePicker As DateTime
    Public Property EndTime_DateTimePicker As DateTime
End Class
End Namespace
