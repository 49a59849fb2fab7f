''' <summary>
''' Gives a control, and every control inside it, the system's default font family wherever the
''' family its designer named is not installed, keeping size and style.
''' </summary>
Public Class FormFontFixer
    Public Shared Sub Fix(ByVal c As Control)
        If c.Font.OriginalFontName IsNot Nothing AndAlso c.Font.Name <> c.Font.OriginalFontName Then
            c.Font = New Font(SystemFonts.DefaultFont.FontFamily, c.Font.Size, c.Font.Style)
        End If
        For Each child As Control In c.Controls
            Fix(child)
        Next
    End Sub
End Class
