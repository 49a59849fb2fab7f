' Stand-in for EasyHook, the Windows library that redirects calls to functions of native DLLs. Hooking
' has no counterpart here, so these are the members Video Download Capture calls, doing nothing: no
' library is loaded, no address is found, and a hook made from them never runs its callback.
Namespace EasyHook

    Public Interface IEntryPoint
    End Interface

    Public Class NativeAPI
        Public Shared Function LoadLibrary(fileName As String) As IntPtr
            Return IntPtr.Zero
        End Function
    End Class

    Public Class LocalHook

        Public ReadOnly Property ThreadACL As New HookAccessControl()
        ' Kept so the caller's delegate lives as long as the hook, as it would on Windows.
        Private ReadOnly _callback As [Delegate]
        Private ReadOnly _callbackObject As Object

        Private Sub New(callback As [Delegate], callbackObject As Object)
            _callback = callback
            _callbackObject = callbackObject
        End Sub

        Public Shared Function GetProcAddress(moduleName As String, procName As String) As IntPtr
            Return IntPtr.Zero
        End Function

        Public Shared Function Create(targetProc As IntPtr, newProc As [Delegate], callback As Object) As LocalHook
            Return New LocalHook(newProc, callback)
        End Function

        Public Sub Dispose()
        End Sub
    End Class

    Public Class HookAccessControl
        Public Sub SetExclusiveACL(threadIds As Integer())
        End Sub
    End Class

End Namespace
