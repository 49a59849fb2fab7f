' Resolves a Viddler page through its embedded player. The first src attribute that mentions
' "embed" is made into an absolute http URL and fetched. The title, the og:image and the URL
' inside the player's sources block are then read from that embed page. A missing source sets
' Func.ErrorMsg, and exceptions go to errInfo.
Imports System
Imports System.Web
Imports System.Security.Cryptography


Module viddler
    Public Function GetInfo(ByVal url As String) As VideoInfo
        Dim info As New VideoInfo
        Try
            Dim html As String = EasyHttp.Send(url)
            Dim embedUrl As String = Tools.regGet(Tools.regGet(html, "src="".*embed.*?""", True), """.*?""", True).Replace("""", "")
            If Not embedUrl.StartsWith("http") Then embedUrl = "http:" & embedUrl
            embedUrl = embedUrl.Replace("////", "//")
            html = EasyHttp.Send(embedUrl)
            Dim title As String = Tools.getTitle(html)
            If title <> "" Then
                info.Title = title
            End If
            Dim urlImage As String = Tools.getUrl(Tools.regGet(html, "og:image.*content=""http.*?jpg", True))
            If GarvoVia.ShowImage Then
                If urlImage <> "" Then
                    info.urlImage = urlImage
                    info.Image = Tools.GetImage(urlImage)
                End If
            End If
            ' The sources block is matched lazily up to its first "}", and the video URL is
            ' whatever Tools.getUrl finds in that text.
            Dim sourcesInfo As String = Tools.regGet(html, "sources[\:\s]+{[\s\S]+?}", True)
            Dim urlVideo As String = Tools.getUrl(sourcesInfo)
            If urlVideo <> "" Then
                info.urlVideo = urlVideo
                Return info
            End If
            info.errInfo = Func.ErrorMsg
            Return info
        Catch ex As Exception
            info.errInfo = "Exception:" & ex.Message
            Return info
        End Try
    End Function

End Module
