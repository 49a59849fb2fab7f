' Shuts down or restarts Windows from the current process. Each public method opens the process
' token, looks up and enables the shutdown privilege, calls ExitWindowsEx with its flag, and then
' closes the token. The two methods differ only in the flag they pass. Each step runs whatever the
' previous call returned.
Imports System.Runtime.InteropServices
Public Class SystemOperation

    <StructLayout(LayoutKind.Sequential, Pack:=1)>
    Private Structure TokPriv1Luid
        Public Count As Integer
        Public Luid As Long
        Public Attr As Integer
    End Structure

    <DllImport("kernel32.dll", ExactSpelling:=True)>
    Private Shared Function GetCurrentProcess() As IntPtr
    End Function

    <DllImport("kernel32.dll", SetLastError:=True)>
    Private Shared Function CloseHandle(ByVal h As IntPtr) As Boolean
    End Function

    Private Const SE_PRIVILEGE_ENABLED As Integer = &H2
    Private Const TOKEN_QUERY As Integer = &H8
    Private Const TOKEN_ADJUST_PRIVILEGES As Integer = &H20
    Private Const SE_SHUTDOWN_NAME As String = "SeShutdownPrivilege"

    <DllImport("advapi32.dll", CharSet:=CharSet.Auto, SetLastError:=True)>
    Private Shared Function OpenProcessToken(ByVal h As IntPtr, ByVal acc As Integer, ByRef phtok As IntPtr) As Boolean
    End Function

    <DllImport("advapi32.dll", SetLastError:=True)>
    Private Shared Function LookupPrivilegeValue(ByVal host As String, ByVal name As String, ByRef pluid As Long) As Boolean
    End Function

    <DllImport("advapi32.dll", CharSet:=CharSet.Auto, SetLastError:=True)>
    Private Shared Function AdjustTokenPrivileges(ByVal htok As IntPtr, ByVal disall As Boolean, ByRef newst As TokPriv1Luid, ByVal len As Integer, ByVal prev As IntPtr, ByVal relen As IntPtr) As Boolean
    End Function

    <DllImport("user32.dll", CharSet:=CharSet.Auto, SetLastError:=True)>
    Private Shared Function ExitWindowsEx(ByVal flg As Integer, ByVal rea As Integer) As Boolean
    End Function

    Private Const EWX_LOGOFF As Integer = 0
    Private Const EWX_SHUTDOWN As Integer = 1 '关闭计算机 
    Private Const EWX_REBOOT As Integer = 2 '重新启动 
    Private Const EWX_FORCE As Integer = 4 '强制 
    Private Const EWX_POWEROFF As Integer = 8 '断电 
    Private Const EWX_FORCEIFHUNG As Integer = &H10

    Public Shared Sub ShutDown()
        Dim b As Boolean
        Dim tp As TokPriv1Luid
        Dim hproc As IntPtr = GetCurrentProcess()
        Dim htok As IntPtr = IntPtr.Zero
        ' The token needs query access and adjust-privileges access before its privileges can be
        ' changed.
        b = OpenProcessToken(hproc, TOKEN_ADJUST_PRIVILEGES Or TOKEN_QUERY, htok)
        tp.Count = 1
        tp.Luid = 0
        tp.Attr = SE_PRIVILEGE_ENABLED
        ' Passing Nothing as the host looks up the privilege's local identifier on this machine,
        ' written into tp.Luid.
        b = LookupPrivilegeValue(Nothing, SE_SHUTDOWN_NAME, tp.Luid)
        ' False means only the listed privilege is changed rather than all being disabled. The
        ' zero length and null pointers ask for no record of the previous state.
        b = AdjustTokenPrivileges(htok, False, tp, 0, IntPtr.Zero, IntPtr.Zero)
        b = ExitWindowsEx(EWX_SHUTDOWN, 0)
        ' The handle is closed only when OpenProcessToken actually produced one.
        If htok <> IntPtr.Zero Then CloseHandle(htok)
    End Sub

    Public Shared Sub Reboot()
        Dim b As Boolean
        Dim tp As TokPriv1Luid
        Dim hproc As IntPtr = GetCurrentProcess()
        Dim htok As IntPtr = IntPtr.Zero
        b = OpenProcessToken(hproc, TOKEN_ADJUST_PRIVILEGES Or TOKEN_QUERY, htok)
        tp.Count = 1
        tp.Luid = 0
        tp.Attr = SE_PRIVILEGE_ENABLED
        b = LookupPrivilegeValue(Nothing, SE_SHUTDOWN_NAME, tp.Luid)
        b = AdjustTokenPrivileges(htok, False, tp, 0, IntPtr.Zero, IntPtr.Zero)
        b = ExitWindowsEx(EWX_REBOOT, 0)
        If htok <> IntPtr.Zero Then CloseHandle(htok)
    End Sub



End Class
