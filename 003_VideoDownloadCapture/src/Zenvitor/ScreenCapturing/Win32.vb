Namespace Zenvitor.ScreenCapturing
    ''' <summary>
    ''' The user32 functions the screen capturing parts call: the window under a point, its bounds, its
    ''' device context and repaint (WindowHighlighter), the state of a key (the recording hotkeys) and the
    ''' shape of a window (the recording boundary).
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
        <Runtime.InteropServices.DllImport("user32.dll")> Public Shared Function SetWindowRgn(ByVal hWnd As IntPtr, ByVal hRgn As IntPtr, ByVal redraw As Boolean) As Integer
        End Function
        <Runtime.InteropServices.DllImport("gdi32.dll")> Public Shared Function CreateRectRgn(ByVal left As Integer, ByVal top As Integer, ByVal right As Integer, ByVal bottom As Integer) As IntPtr
        End Function
        <Runtime.InteropServices.DllImport("gdi32.dll")> Public Shared Function CombineRgn(ByVal hDest As IntPtr, ByVal hSrc1 As IntPtr, ByVal hSrc2 As IntPtr, ByVal mode As Integer) As Integer
        End Function
        <Runtime.InteropServices.DllImport("gdi32.dll")> Public Shared Function DeleteObject(ByVal hObject As IntPtr) As Boolean
        End Function
        Public Const RGN_OR As Integer = 2
        Public Const RGN_DIFF As Integer = 4
        <Runtime.InteropServices.DllImport("user32.dll")> Public Shared Function GetAsyncKeyState(ByVal vKey As Keys) As Short
        End Function
    End Class
End Namespace
