' Finds the video path in the page URL itself, fetches that clip's XML description and picks the
' file entry with the largest numeric bitrate label. The headline and the optional thumbnail come
' from the same XML. A missing path, a reply not starting with <video, or no usable file entry
' each end with errInfo set.
Imports System.Web
Imports System.IO
Imports System.Xml

Class CNN

    Shared Function getInfo(url As String) As VideoInfo
        Dim info As New VideoInfo

        Try
            ' The lookahead rejects a /video/ followed by data. A URL with
            ' /video/data/.../video/x.cnn therefore matches from the second /video/, and the lazy
            ' match stops at the first .cnn.
            Dim videoUrl As String = Tools.regGet(url, "/video/(?!data).*?.cnn")
            If videoUrl = "" Then
                info.errInfo = "Invalid video URL, for example http://edition.cnn.com/video/data/2.0/video/dworld/2014/01/30/pkg-shubert-baker-in-jordan.cnn.html"
                Return info
            End If

            Dim downloadUrl As String = ""
            Dim html As String = EasyHttp.Send(String.Format("http://cnn.com/video/data/3.0{0}/index.xml?xml=true", videoUrl)).Trim
            If html <> "" AndAlso html.StartsWith("<video") Then
                Dim xml As XmlDocument = New XmlDocument()
                xml.Load(Tools.GetStreamFromString(html))

                Dim title As String = Tools.RemoveInvalidChars(xml.SelectSingleNode("/video/headline").InnerText.Trim())
                If title <> "" Then info.Title = title

                If ShowImage Then
                    Dim image As String = Tools.regGet(html, "http.*?.jpg")
                    If image <> "" Then
                        info.urlImage = image
                        info.Image = Tools.GetImage(image)
                    End If
                End If

                Dim nodelist As XmlNodeList = xml.SelectNodes("/video/files/file")
                Dim lastBitRate As Integer = 0
                For Each n As XmlNode In nodelist
                    Try
                        Dim bitrate As String = n.Attributes("bitrate").Value
                        Dim path As String = n.InnerText.Trim

                        ' Only the first number of the WxH pattern is compared, so "640x360_900k"
                        ' gives 640. A file replaces the current choice only when that number is
                        ' strictly greater, so on a tie the earlier entry stays.
                        Dim bitrateInfo As String = Tools.regGet(bitrate, "\d+x\d+")
                        Dim bitrateSize As String = Tools.regGet(bitrateInfo, "\d+")
                        If bitrateSize <> "" AndAlso IsNumeric(bitrateSize) AndAlso CDbl(bitrateSize) > lastBitRate Then
                            lastBitRate = CInt(bitrateSize)
                            downloadUrl = String.Format("http://ht.cdn.turner.com/cnn/big{0}", path)
                        End If
                    Catch ex As Exception
                        info.addLogs(ex.Message)
                    End Try
                Next
            Else
                info.errInfo = "Could not fetch the xml file"
            End If

            If downloadUrl <> "" Then
                info.urlVideo = downloadUrl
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
