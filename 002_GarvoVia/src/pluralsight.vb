''' <summary>
''' Passes the URL through unchanged as an mp4 video and uses the third-to-last path segment as the
''' title; Uri.Segments keeps trailing slashes. Any exception, including fewer than three segments,
''' returns Nothing.
''' </summary>
Public Class pluralsight
    Public Shared Function GetInfo(url As String) As VideoInfo
        Try
            Dim vInfo As VideoInfo = New VideoInfo()
            vInfo.urlVideo = url
            vInfo.ExtName = "mp4"

            Dim uri As New Uri(url)
            Dim segments As String() = uri.Segments
            Dim title As String = segments(segments.Length - 3)

            title = Tools.RemoveInvalidChars(title)

            vInfo.Title = title

            Return vInfo
        Catch err As Exception
            Return Nothing
        End Try
    End Function
End Class
