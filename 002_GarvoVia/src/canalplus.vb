' Turns a Canal+ page URL into an HLS stream address. The numeric vid parameter is sent to the
' Canal+ video service, which returns XML listing related videos. The VIDEO element whose ID
' equals that number supplies the title, the large image and the HLS URL. Any of those fields may
' be missing; only a missing stream address produces ErrorMsg, and a found one marks the result as
' m3u8.
Imports System.Web
Imports System.Xml

Class canalplus

    Shared Function getInfo(url As String) As VideoInfo
        Dim info As New VideoInfo

        Try
            ' The outer match keeps "vid=1018268" and the inner one narrows it to 1018268, so URLs
            ' without vid= are rejected.
            Dim videoId As String = Tools.regGet(Tools.regGet(url, "vid=\d+"), "\d+")
            If videoId = "" Then
                info.errInfo = "Invalid video URL, for example http://www.canalplus.fr/c-divertissement/c-le-petit-journal/pid6381-les-extraits.html?vid=1018268"
                Return info
            End If
            Dim urlDownload As String = String.Format("http://service.canal-plus.com/video/rest/getVideosLiees/cplus/{0}", videoId)
            Dim html As String = EasyHttp.Send(urlDownload)

            If html = "" Then
                info.errInfo = ErrorMsg
                Return info
            ElseIf html.StartsWith("Exception") Then
                info.errInfo = html
                Return info
            End If

            Dim title As String = ""
            Dim image As String = ""
            Dim videoUrl As String = ""

            ' A malformed reply is caught here and leaves all three fields empty, so the result
            ' falls through to ErrorMsg.
            Try
                Dim xml As XmlDocument = New XmlDocument()
                xml.Load(Tools.GetStreamFromString(html))

                Dim nodeList As XmlNodeList = xml.SelectNodes("/VIDEOS/VIDEO")
                Dim node As XmlNode

                For Each node In nodeList
                    Dim id As String = node("ID").InnerText.Trim()
                    ' IDs are compared as exact strings after trimming.
                    If videoId = id Then
                        ' Each field read has its own handler. Indexing a missing child element
                        ' yields Nothing, and the next index then throws, which would otherwise
                        ' skip the fields after it.
                        Try
                            title = Tools.RemoveInvalidChars(node("INFOS")("TITRAGE")("TITRE").InnerText.Trim())
                        Catch ex As Exception
                        End Try

                        Try
                            image = node("MEDIA")("IMAGES")("GRAND").InnerText.Trim()
                        Catch ex As Exception
                        End Try

                        Try
                            videoUrl = node("MEDIA")("VIDEOS")("HLS").InnerText.Trim()
                        Catch ex As Exception
                        End Try
                        Exit For
                    End If
                Next
            Catch ex As Exception
            End Try

            If title <> "" Then info.Title = title

            If ShowImage Then
                If image <> "" Then
                    info.urlImage = image
                    info.Image = Tools.GetImage(image)
                End If
            End If

            If videoUrl <> "" Then
                info.urlVideo = videoUrl
                info.ism3u8 = True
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
