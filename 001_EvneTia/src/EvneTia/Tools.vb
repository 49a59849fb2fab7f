Namespace EvneTia

    Friend Class Tools

        Public Shared fileLog As String = ""

        Public Shared Sub Log(ByVal content As String)
            If fileLog = "" Then Return
            Try
                IO.File.AppendAllText(fileLog, Now.ToString("yyyy-MM-dd HH:mm:ss") & " " & content & vbCrLf)
            Catch
            End Try
        End Sub

        Public Shared Function GetOSDisplayString() As String
            Return Environment.OSVersion.VersionString
        End Function

        ''' <summary>
        ''' Names come from fixed-size buffers: everything from the first NUL on is dropped.
        ''' </summary>
        Public Shared Function TrimByByte(ByVal value As String) As String
            If value Is Nothing Then Return ""
            Dim nul As Integer = value.IndexOf(vbNullChar)
            If nul >= 0 Then value = value.Substring(0, nul)
            Return value.Trim()
        End Function

        ''' <summary>
        ''' Device names as the repeater takes them: at most 31 characters.
        ''' </summary>
        Public Shared Function Get31String(ByVal value As String) As String
            If value Is Nothing Then Return ""
            Return If(value.Length > 31, value.Substring(0, 31), value)
        End Function

        Public Class API
            Public Declare Auto Function FindWindow Lib "user32.dll" (ByVal lpClassName As String, ByVal lpWindowName As String) As Integer
            Public Declare Function GetDlgItem Lib "user32.dll" (ByVal hDlg As Integer, ByVal nIDDlgItem As Integer) As IntPtr
            Private Declare Auto Function GetWindowTextLength Lib "user32.dll" (ByVal hWnd As IntPtr) As Integer
            Private Declare Auto Function GetWindowText Lib "user32.dll" (ByVal hWnd As IntPtr, ByVal lpString As Text.StringBuilder, ByVal nMaxCount As Integer) As Integer

            Public Shared Function GetMessageBoxTextAPI(ByVal hWnd As IntPtr) As String
                Dim sb As New Text.StringBuilder(GetWindowTextLength(hWnd) + 1)
                GetWindowText(hWnd, sb, sb.Capacity)
                Return sb.ToString()
            End Function
        End Class

    End Class

End Namespace
