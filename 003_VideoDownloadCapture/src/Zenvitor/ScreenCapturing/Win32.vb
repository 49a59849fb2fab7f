Namespace Zenvitor.ScreenCapturing
    ''' <summary>
    ''' The user32 functions the screen capturing parts call: the window under a point, its bounds, its
    ''' device context and repaint (WindowHighlighter), and the state of a key (the recording hotkeys).
    ''' </summary>
    Public Class Win32
        <Runtime.InteropServices.StructLayout(Runtime.InteropServices.LayoutKind.Sequential)>
        Public Structure Rect
            Public left As Integer
            Public top As Integer
            Public right As Integer
            Public bottom As Integer
        End Structure

        <Flags>
        Public Enum RedrawWindowFlags As UInteger
            Invalidate = &H1
            AllChildren = &H80
            UpdateNow = &H100
            Frame = &H400
        End Enum

        <Runtime.InteropServices.DllImport("user32.dll")> Public Shared Function GetWindowRect(ByVal hWnd As IntPtr, ByRef rect As Rect) As Boolean
        End Function
        <Runtime.InteropServices.DllImport("user32.dll")> Public Shared Function WindowFromPoint(ByVal pt As Point) As IntPtr
        End Function
        <Runtime.InteropServices.DllImport("user32.dll")> Public Shared Function GetWindowDC(ByVal hWnd As IntPtr) As IntPtr
        End Function
        <Runtime.InteropServices.DllImport("user32.dll")> Public Shared Function ReleaseDC(ByVal hWnd As IntPtr, ByVal hDC As IntPtr) As Integer
        End Function
        <Runtime.InteropServices.DllImport("user32.dll")> Public Shared Function InvalidateRect(ByVal hWnd As IntPtr, ByVal rect As IntPtr, ByVal [erase] As Boolean) As Boolean
        End Function
        <Runtime.InteropServices.DllImport("user32.dll")> Public Shared Function UpdateWindow(ByVal hWnd As IntPtr) As Boolean
        End Function
        <Runtime.InteropServices.DllImport("user32.dll")> Public Shared Function RedrawWindow(ByVal hWnd As IntPtr, ByVal rect As IntPtr, ByVal hrgn As IntPtr, ByVal flags As RedrawWindowFlags) As Boolean
        End Function
        <Runtime.InteropServices.DllImport("user32.dll")> Public Shared Function GetAsyncKeyState(ByVal vKey As Keys) As Short
        End Function
    End Class
End Namespace
