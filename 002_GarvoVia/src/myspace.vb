Imports GarvoVia.EasyHttp
Imports GarvoVia.Tools

''' <summary>
''' Builds an RSS query from the numeric video ID in a page address, fetches it, and fills a
''' VideoInfo with the title, an optional thumbnail and the media address from the reply. Failures
''' are reported through errInfo instead of being thrown.
''' </summary>
Class myspace

    Shared Function getInfo(ByVal url As String) As VideoInfo
        Dim info As New VideoInfo
        Try
            ' Takes the first slash followed by 5 to 20 digits, then keeps the digits;
            ' /video/vid/1145121539 gives 1145121539.
            Dim videoID As String = regGet(regGet(url, "\/\d{5,20}"), "\d+") '1145121539
            'http://myspace.com/video/vid/1145121539
            url = String.Format("http://mediaservices.myspace.com/services/rss.ashx?type=video&videoID={0}", videoID)

            ' An empty reply and one starting with "Exception" both count as failures before any
            ' parsing.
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
            If (title <> "") Then info.Title = title
            ' A missing thumbnail leaves urlImage and Image unset but does not fail the call.
            If (ShowImage) Then
                Dim imageUrl As String = getUrl(regGet(html, "thumbnail.*"))
                If (imageUrl <> "") Then
                    info.urlImage = imageUrl
                    info.Image = GetImage(imageUrl)
                End If
            End If


            ' The video address is the url attribute of the RSS item's media:content element.
            Dim vDownloadUrl As String = getUrl(regGet(html, "media:content\s+url=.*"))
            If (vDownloadUrl <> "") Then
                info.urlVideo = vDownloadUrl
                Return info
            End If
            ' A title may already be set here, but without a media address the call still reports
            ' ErrorMsg.
            info.errInfo = ErrorMsg
            Return info
        Catch ex As Exception
            ' Exceptions are returned in errInfo rather than passed to the caller.
            info.errInfo = "Excepion:" & ex.Message
            Return info
        End Try
    End Function
End Class
