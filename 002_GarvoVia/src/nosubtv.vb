' Resolves a nosub.tv watch page to a video address. The title is the part of the page title after
' its last equals sign, and the address is read from the file= text containing /url/.
Imports GarvoVia.EasyHttp
Imports GarvoVia.Tools

Class nosubtv

    Shared Function GetInfo(ByVal url As String) As VideoInfo
        'http://nosub.tv/watch/queens/2-episode-2-3

        Dim info As New VideoInfo
        Try
            Dim html As String = Send(url)
            If (html = "") Then
                info.errInfo = ErrorMsg
                Return info
            End If
            If (html.StartsWith("Exception")) Then
                info.errInfo = html
                Return info
            End If

            Dim title As String = getTitle(html)
            ' LastIndexOf gives -1 when there is no equals sign, so the whole title is kept.
            title = title.Substring(title.LastIndexOf("=") + 1)
            If (title <> "") Then info.Title = title

            ' Within the file=.../url/... text, the address runs from http to the next ampersand.
            ' The quotes and that ampersand are removed before URL-decoding.
            Dim videoUrl As String = regGet(regGet(html, "file=.*" & "/url/" & ".*?""", True), "http.*?&", True).Replace("""", "").Replace("&", "").Trim
            If (videoUrl <> "") Then
                info.urlVideo = UrlDecode(videoUrl)
                Return info
            End If

            info.errInfo = ErrorMsg
            Return info
        Catch ex As Exception
            info.errInfo = "Excepion:" & ex.Message
            Return info
        End Try
    End Function

End Class
