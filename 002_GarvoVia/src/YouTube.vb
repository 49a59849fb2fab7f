''' <summary>
''' YouTube pages (watch, youtu.be, embed and /v/ forms). The video helper (youtube-dl) reads the
''' page; an answer asking to sign in raises needLogin.
''' </summary>
Public Class YouTube
    Public Shared Event needLogin(ByVal url As String)

    Public Shared Function GetInfo(ByVal url As String) As VideoInfo
        Dim id As String = Tools.regGet(url, "(?<=(v=|youtu\.be/|/embed/|/v/))[\w\-]{11}", True)
        Dim vi As VideoInfo = YouTubeDLHelper.GetInfo(If(id = "", url, "http://www.youtube.com/watch?v=" & id))
        vi.urlSource = url
        vi.YouTubeVideoID = id
        If vi.urlVideo = "" AndAlso Tools.regGet(vi.errInfo, "sign in|log ?in", True) <> "" Then
            RaiseEvent needLogin(url)
        End If
        Return vi
    End Function
End Class
