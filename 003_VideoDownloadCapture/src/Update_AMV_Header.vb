' Edits an AMV file in place by writing four zero bytes at byte offset 4 and again at offset 16.
' UpdateHeader opens the file into a shared stream that Update writes through, so Update works
' only while that stream is open. Errors are logged, the stream is closed, and the exception is
' rethrown.
Imports System.IO
Public Class Update_AMV_Header
    Shared myStream As FileStream

    Public Shared Sub UpdateHeader(ByVal filename As String)
        Try
            myStream = New FileStream(filename, FileMode.Open, FileAccess.ReadWrite)
            Dim bytes() As Byte
            bytes = BitConverter.GetBytes(0)
            Update(4, bytes.Length, bytes)
            Update(16, bytes.Length, bytes)
            myStream.Close()
        Catch ex As Exception
            log(ex.ToString, True)
            If myStream IsNot Nothing Then myStream.Close()
            Throw
        End Try
    End Sub

    Private Shared Sub Update(ByVal pos As Integer, ByVal length As Integer, ByVal bytes() As Byte)
        Try
            myStream.Seek(pos, SeekOrigin.Begin)
            myStream.Write(bytes, 0, bytes.Length)
            '如果填充内容长度小于指定的长度，则填充00
            While bytes.Length < length
                myStream.WriteByte(&H0)
                length -= 1
            End While
            myStream.Flush()
        Catch ex As Exception
            log(ex.ToString, True)
            Throw
        End Try
    End Sub
End Class
