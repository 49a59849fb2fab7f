''' <summary>
''' A Label that paints itself, double-buffered, with all painting done in WM_PAINT.
''' </summary>
Public Class myLabel
    Inherits Label

    Public Sub New()
        SetStyle(ControlStyles.OptimizedDoubleBuffer, True)
        SetStyle(ControlStyles.AllPaintingInWmPaint, True)
        SetStyle(ControlStyles.UserPaint, True)
    End Sub
End Class
