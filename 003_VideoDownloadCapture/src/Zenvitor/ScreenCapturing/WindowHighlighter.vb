' Draws a red frame onto a window through its window device context. Refresh then makes that
' window and its children repaint, which paints over the frame.
Namespace Zenvitor.ScreenCapturing
Public Class WindowHighlighter
    Public Shared Sub Highlight(hWnd As IntPtr)
        Dim hDC As IntPtr
        Dim rectWin As Win32.Rect = New Win32.Rect

        Win32.GetWindowRect(hWnd, rectWin)

        hDC = Win32.GetWindowDC(hWnd)

        If hDC <> IntPtr.Zero Then
            Using pen As Pen = New Pen(Color.Red, 3.0F)
                Using g As Graphics = Graphics.FromHdc(hDC)

                    ' The screen rectangle is used only for its size, and the DC drawing starts at
                    ' 0,0. Taking one off keeps the far edge inside, so an 800-pixel-wide window
                    ' gets an outline from 0 to 799.
                    Dim rectWidth As Integer = rectWin.right - rectWin.left - 1
                    Dim rectHeight As Integer = rectWin.bottom - rectWin.top - 1

                    g.DrawRectangle(pen, 0, 0, rectWidth, rectHeight)

                End Using
            End Using
        End If

        Win32.ReleaseDC(hWnd, hDC)
    End Sub

    Public Shared Sub Refresh(hWnd As IntPtr)
        Win32.InvalidateRect(hWnd, IntPtr.Zero, True)
        Win32.UpdateWindow(hWnd)
        ' Invalidates the frame and all child windows and repaints them at once, so the outline is
        ' removed.
        Win32.RedrawWindow(hWnd, IntPtr.Zero, IntPtr.Zero, Win32.RedrawWindowFlags.Invalidate Or Win32.RedrawWindowFlags.UpdateNow Or Win32.RedrawWindowFlags.Frame Or Win32.RedrawWindowFlags.AllChildren)
    End Sub
End Class
End Namespace
