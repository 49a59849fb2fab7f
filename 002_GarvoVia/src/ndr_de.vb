' Resolves an ndr.de programme page to an MP4 address by reading the player playlist embedded in
' the page. The title comes from the playlist's title entry, with the page title as fallback, and
' the og:image tag supplies the preview. Among the playlist's src lines, the first one labelled
' video/mp4 provides the address.
Imports GarvoVia.EasyHttp
Imports GarvoVia.Tools

Module ndr_de

    Public Function GetInfo(ByVal url As String) As VideoInfo
        Dim info As New VideoInfo
        Try
            'http://www.ndr.de/fernsehen/sendungen/panorama/panorama3397.html
            Dim html As String = Send(url)
            If (html = "") Then
                info.errInfo = ErrorMsg
                Return info
            End If
            If (html.StartsWith("Exception")) Then
                info.errInfo = html
                Return info
            End If
            Dim img As String = getUrl(regGet(html, """og:image"".*""", True))
            ' The lazy [\s\S]+? spans line breaks and stops at the first closing bracket after
            ' playlist:, so the block ends there.
            Dim playList As String = regGet(html, "playlist:[\s\[]+[\s\S]+?\]", True)


            Dim title As String = regGet(regGet(playList, "title:.*", True), """.*?""", True).Replace("""", "")
            If title = "" Then title = getTitle(html)

            If (title <> "") Then
                info.Title = title
            End If


            If (ShowImage) Then
                If (img <> "") Then
                    info.urlImage = img
                    info.Image = GetImage(img)
                End If
            End If


            Dim vdUrl As String = ""

            Dim list As ArrayList = regGetAll(playList, "src:.*")
            If (list.Count > 0) Then
                For Each li As String In list
                    If (li.Contains("video/mp4")) Then
                        vdUrl = regGet(li, "'http.*?'").Replace("'", "").Trim
                        Exit For
                    End If
                Next
            End If

            If vdUrl <> "" Then
                info.urlVideo = vdUrl
                Return info
            End If

            info.errInfo = ErrorMsg
            Return info
        Catch ex As Exception
            info.errInfo = "Exception:" & ex.Message
            Return info
        End Try
    End Function
End Module
