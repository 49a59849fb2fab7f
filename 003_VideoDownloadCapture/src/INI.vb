''' <summary>
''' Reads and writes INI file values through the ANSI Windows profile-string functions. GetINI
''' returns the value cut at its terminating null, and WriteINI returns the API's result, where
''' nonzero means success.
''' </summary>
Public Class INI
    Private Declare Function GetPrivateProfileString Lib "kernel32" Alias "GetPrivateProfileStringA" (ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal lpDefault As String, ByVal lpReturnedString As String, ByVal nSize As Integer, ByVal lpFileName As String) As Integer
    Private Declare Function WritePrivateProfileString Lib "kernel32" Alias "WritePrivateProfileStringA" (ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal lpString As String, ByVal lpFileName As String) As Integer
    Public Shared Function GetINI(ByVal Section As String, ByVal AppName As String, ByVal lpDefault As String, ByVal FileName As String) As String
        '获取ini值
        Dim tempINI As String = ""
        ' The API fills this 256-character buffer in place, so a longer value comes back cut
        ' short.
        tempINI = LSet(tempINI, 256)
        INI.GetPrivateProfileString(Section, AppName, lpDefault, tempINI, Len(tempINI), FileName)
        ' For a stored "abc", the buffer holds "abc" followed by a null, InStr finds the null at
        ' 4, and the first 3 characters are kept.
        Return Microsoft.VisualBasic.Left(tempINI, InStr(tempINI, vbNullChar) - 1)
    End Function
    Public Shared Function WriteINI(ByVal Section As String, ByVal AppName As String, ByVal lpDefault As String, ByVal FileName As String) As Long
        '写ini值
        Return INI.WritePrivateProfileString(Section, AppName, lpDefault, FileName)
    End Function
  
End Class
