' A ListViewEx with double buffering and whole-control painting enabled to reduce flicker.
Imports ListViewEmbeddedControls
Public Class MyListView
    Inherits ListViewEx
    Public Sub New()
        Me.SetStyle(ControlStyles.OptimizedDoubleBuffer, True)
        Me.SetStyle(ControlStyles.AllPaintingInWmPaint, True)
    End Sub
End Class
