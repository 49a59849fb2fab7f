' Reads a video page's og:image and og:video meta tags to fill a VideoInfo, choosing the first
' og:video address that ends in .mp4. Title and image are set before the video search, so a result
' without a video still carries them alongside errInfo.
Imports System.Web
Imports Newtonsoft.Json.Linq
Class travelchannel
    Public Shared Function getInfo(ByVal url As String) As VideoInfo
        Dim videoinfo As New VideoInfo
        Try
            Dim html As String = EasyHttp.Send(url)
            If html = "" Then videoinfo.errInfo = ErrorMsg : Return videoinfo
            If html.StartsWith("Exception") Then videoinfo.errInfo = html : Return videoinfo
            ' The site suffix is removed from the page title; the searched text, including its
            ' double space, must match exactly or nothing is removed.
            Dim title As String = getTitle(html).Replace("Video  Travel Channel", "").Trim()
            Dim imageUrl As String = getUrl(regGet(html, """og:image""\s+content="".*?""", True))
            videoinfo.Title = title
            If ShowImage AndAlso imageUrl <> "" Then
                videoinfo.urlImage = imageUrl
                videoinfo.Image = GetImage(imageUrl)
            End If
            Dim arrVideo As ArrayList = regGetAll(html, """og:video""\s+content="".*?""")
            Dim videoUrl As String = ""
            If arrVideo.Count > 0 Then
                For Each video As String In arrVideo
                    Dim to_get_url As String = getUrl(video)
                    ' Case is ignored for the extension, and the loop stops at the first match, so
                    ' earlier tags win over later ones.
                    If to_get_url.ToLower.EndsWith(".mp4") Then videoUrl = to_get_url : Exit For
                Next
            End If
            If videoUrl <> "" Then videoinfo.urlVideo = videoUrl Else videoinfo.errInfo = ErrorMsg
            Return videoinfo
        Catch ex As Exception
            videoinfo.errInfo = "Exception:" + ex.Message
            Return videoinfo
        End Try
    End Function
End Class
