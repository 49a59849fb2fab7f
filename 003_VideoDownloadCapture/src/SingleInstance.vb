' Detects another running copy of the program through a named mutex keyed on the entry assembly's
' full name. CreateMutex returns True only when this process created the mutex, and ReleaseMutex
' closes it.
Imports System.Threading
Public Class SingleInstance
    Public Shared Property Mutex As Mutex = Nothing

    Public Shared Function CreateMutex() As Boolean
        Dim ret As Boolean = False
        Try
            ' The last argument is set to True only if the mutex is new. If construction throws,
            ' ret stays False.
            Mutex = New Mutex(True, [System].Reflection.Assembly.GetEntryAssembly.FullName, ret)
        Catch ex As Exception

        End Try
        Return ret
    End Function

    Public Shared Sub ReleaseMutex()
        Try
            If Mutex IsNot Nothing Then
                Mutex.Close()
            End If
        Catch ex As Exception

        End Try
    End Sub

End Class
