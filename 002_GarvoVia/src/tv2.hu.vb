' Follows a chain of three requests: the page gives a title and a playlist address, the playlist
' gives an image and an flv link, and fetching that link gives the final flv address. The first
' two responses are each checked for empty or exception text before use, and title and image are
' kept only in download mode.
Imports System.Web
Module tv2_hu
    Public Function GetInfo(ByVal url As String) As VideoInfo
        Dim videoinfo As New VideoInfo
        Try
            Dim html As String = EasyHttp.Send(url)
            If html = "" Then videoinfo.errInfo = ErrorMsg : Return videoinfo
            If html.StartsWith("Exception") Then videoinfo.errInfo = html : Return videoinfo
            Dim title As String = getTitle(html)
            ' The playlist address sits in single quotes after playlistURL and is passed through
            ' getUrl before it is requested.
            Dim xmlUrl As String = getUrl(regGet(html, "playlistURL.*'http.*'", True))
            html = EasyHttp.Send(xmlUrl)
            If html = "" Then videoinfo.errInfo = ErrorMsg : Return videoinfo
            If html.StartsWith("Exception") Then videoinfo.errInfo = html : Return videoinfo
            If from = FromType.Download Then
                If title <> "" Then videoinfo.Title = title
                If ShowImage Then
                    Dim imgUrl As String = getUrl(regGet(html, "image_src.*http.*jpg", True))
                    If imgUrl <> "" Then videoinfo.urlImage = imgUrl : videoinfo.Image = GetImage(imgUrl)
                End If
            End If

            Dim videoUrl As String = regGet(html, "http.*flv", True)
            ' The flv link from the playlist is itself fetched, and the address reported is the
            ' flv link found in that response, not the first one.
            Dim r As String = EasyHttp.Send(videoUrl)

            videoUrl = regGet(r, "http.*flv", True)
            If videoUrl <> "" Then videoinfo.urlVideo = videoUrl : Return videoinfo
            videoinfo.errInfo = ErrorMsg
            Return videoinfo
        Catch ex As Exception
            videoinfo.errInfo = "Exception:" + ex.Message
            Return videoinfo
        End Try
    End Function
End Module
