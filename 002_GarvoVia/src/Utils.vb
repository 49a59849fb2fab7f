' Shared helpers: one trims a URI to its parent folder, and a nested class reads and writes INI
' entries through the kernel32 profile functions.
Imports System.Web

Public Class Utils
    Public Shared Function GetParentUriString(uri As Uri) As String
        Return uri.AbsoluteUri.Remove(uri.AbsoluteUri.Length - uri.Segments(uri.Segments.Length - 1).Length - uri.Query.Length - uri.Fragment.Length)
    End Function

    Public Class INI
        Private Declare Function GetPrivateProfileString Lib "kernel32" Alias "GetPrivateProfileStringA" (ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal lpDefault As String, ByVal lpReturnedString As String, ByVal nSize As Integer, ByVal lpFileName As String) As Integer
        Private Declare Function WritePrivateProfileString Lib "kernel32" Alias "WritePrivateProfileStringA" (ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal lpString As String, ByVal lpFileName As String) As Integer

        Public Shared Function GetINI(Section As String, AppName As String, lpDefault As String, FileName As String) As String
            Dim ret As String = ""
            ' The API fills this 256-character buffer and ends the value with a null, so Left
            ' keeps only the text before it.
            ret = LSet(ret, 256)
            GetPrivateProfileString(Section, AppName, lpDefault, ret, Len(ret), FileName)
            Return Left(ret, InStr(ret, vbNullChar) - 1)
        End Function

        Public Shared Function WriteINI(Section As String, AppName As String, lpDefault As String, FileName As String) As Long
            ' The third argument is the value stored under the key; a nonzero result means the API
            ' reported success.
            Return WritePrivateProfileString(Section, AppName, lpDefault, FileName)
        End Function
    End Class
End Class
