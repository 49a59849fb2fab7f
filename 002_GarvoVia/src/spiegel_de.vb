''' <summary>
''' Resolves an article url into a VideoInfo. A numeric id from the url selects an XML config
''' listing encoded versions of the video. The page html supplies the title and the og:image
''' thumbnail. A url with no id returns an empty VideoInfo with no error text.
''' </summary>
Public Class spiegel_de

    Public Shared Function getInfo(url As String) As VideoInfo
        Dim vInfo As New VideoInfo

        Try
            ' The id is the first run of 5 to 10 digits, e.g. "video-1234567.html" gives
            ' "1234567".
            Dim videoId As String = Tools.regGet(url, "\d{5,10}", True)
            If videoId = "" Then
                Return vInfo
            End If

            Dim html As String = EasyHttp.Send(url)
            Dim title As String = Tools.getTitle(html)
            Dim imageUrl = Tools.copyBetween(html, "property=""og:image"" content=""", """")

            Dim configUrl As String = String.Format("http://video2.spiegel.de/flash/{0}.xml", videoId)
            Dim xml As String = EasyHttp.Send(configUrl)
            Dim urlVideo As String = ""
            Dim list As ArrayList = Tools.regGetAll(xml, "<type\d>[\s\S]+?<\/type\d>")
            Dim mark As UInt32 = 0
            ' Every type block overwrites urlVideo and an H264 block stops the loop, so the result
            ' is the first H264 file, or else the last block's file.
            For Each item As String In list
                Dim fileName = Tools.copyBetween(item, "<filename>", "</filename>")
                Dim codec = Tools.copyBetween(item, "<codec>", "</codec>")
                Dim totalbitrate = Tools.copyBetween(item, "<totalbitrate>", "</totalbitrate>")
                urlVideo = String.Format("http://video2.spiegel.de/flash/{0}", fileName)
                If codec = "H264" Then
                    urlVideo = String.Format("http://video2.spiegel.de/flash/{0}", fileName)
                    Exit For
                End If
            Next

            If ShowImage Then
                If imageUrl <> "" Then
                    vInfo.urlImage = imageUrl
                    vInfo.Image = Tools.GetImage(imageUrl)
                End If

            End If

            If title <> "" Then vInfo.Title = title

            ' urlVideo is non-empty once any type block was found, since the address prefix is
            ' always added.
            If urlVideo <> "" Then
                vInfo.urlVideo = Tools.UrlDecode(urlVideo)
                Return vInfo
            End If
            vInfo.errInfo = ErrorMsg
            Return vInfo
        Catch ex As Exception
            vInfo.errInfo = "Excepion:" & ex.Message
            Return vInfo
        End Try



    End Function

End Class
