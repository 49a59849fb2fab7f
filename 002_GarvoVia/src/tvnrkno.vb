' Fills a VideoInfo from a single page with its title, its og:image thumbnail and an m3u8 address
' as the stream. Setting ism3u8 marks the result as a playlist stream rather than a direct file.
Imports System.Web
Imports Newtonsoft.Json.Linq
Class tvnrkno
    Public Shared Function getInfo(ByVal url As String) As VideoInfo
        Dim videoinfo As New VideoInfo
        Try
            Dim html As String = EasyHttp.Send(url)
            If html = "" Then videoinfo.errInfo = ErrorMsg : Return videoinfo
            If html.StartsWith("Exception") Then videoinfo.errInfo = html : Return videoinfo
            Dim title As String = getTitle(html)
            If title <> "" Then videoinfo.Title = title
            Dim imageUrl As String = getUrl(regGet(html, """og:image"".*", True))
            If ShowImage AndAlso imageUrl <> "" Then videoinfo.urlImage = imageUrl : videoinfo.Image = GetImage(imageUrl)
            ' The lazy pattern ends the match at the first m3u8 that follows http, rather than
            ' running on to a later one on the same line.
            Dim videoUrl As String = regGet(html, "http.*?m3u8", True)
            If videoUrl <> "" Then videoinfo.urlVideo = videoUrl : videoinfo.ism3u8 = True : Return videoinfo
            videoinfo.errInfo = ErrorMsg
            Return videoinfo
        Catch ex As Exception
            videoinfo.errInfo = "Excepion:" + ex.Message
            Return videoinfo
        End Try
    End Function
End Class
