' Turns a page address into a VideoInfo by fetching the page, cutting a title from the last path
' segment, and pulling an flv link and a jpg path out of the HTML. Each failure path returns the
' same object with errInfo set, and exceptions are caught and reported the same way.
Imports System.Web
Module Toppeo
    Public Function GetInfo(ByVal url As String) As VideoInfo
        Dim videoinfo As New VideoInfo
        Try
            Dim html As String = EasyHttp.Send(url)
            If html = "" Then videoinfo.errInfo = ErrorMsg : Return videoinfo
            If html.StartsWith("Exception") Then videoinfo.errInfo = html : Return videoinfo
            ' The piece starts at the last slash, so it still includes that slash before
            ' RemoveInvalidChars runs; for .../clip.html the raw piece is "/clip".
            Dim title = RemoveInvalidChars(url.Substring(url.LastIndexOf("/")).Replace(".html", ""))
            Dim videoURL As String = regGet(html, "http.*flv", True).Replace(" ", "%20")
            If videoURL = "" Then videoinfo.errInfo = ErrorMsg : Return videoinfo
            Dim fileName As String = videoURL.Substring(videoURL.LastIndexOf("/") + 1)
            Dim urlImage As String = regGet(html, "/files/.*jpg", True).Replace(" ", "%20")
            ' The image match is a site-relative /files/... path, so the host is prefixed only
            ' when a match was found.
            If urlImage <> "" Then urlImage = "http://www.toppeo.com" + urlImage
            If from = FromType.Download Then
                If ShowImage AndAlso urlImage <> "" Then videoinfo.urlImage = urlImage : videoinfo.Image = GetImage(urlImage)
                If title <> "" Then videoinfo.Title = title
            End If
            If videoURL <> "" Then
                ' The link is unescaped and its spaces re-encoded, so a %20 in the page becomes a
                ' space and then %20 again, while other escapes stay decoded.
                videoinfo.urlVideo = Uri.UnescapeDataString(videoURL).Replace(" ", "%20")
                Return videoinfo
            End If
            videoinfo.errInfo = ErrorMsg
            Return videoinfo
        Catch ex As Exception
            videoinfo.errInfo = "Excepion:" + ex.Message
            Return videoinfo
        End Try
    End Function
End Module
