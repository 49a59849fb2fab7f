''' <summary>
''' Holds one service's sign-in values, each starting as an empty string.
''' </summary>
Public Class AccountInfo
    Public Property UserName As String = ""
    Public Property Password As String = ""
    Public Property ViewPassword As String = ""
End Class
