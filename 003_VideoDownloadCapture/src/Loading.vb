''' <summary>
''' Declares the Loading class; this file gives it no members.
''' </summary>
Public Class Loading

End Class
