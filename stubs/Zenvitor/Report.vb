' Stand-in for the maker's usage reporter (Zenvitor.CommUtilities.Report). Video Download Capture only
' declares a field of this type; nothing is reported.
Namespace Zenvitor.CommUtilities
    Public Class Report
    End Class
End Namespace
