Imports GarvoVia.EasyHttp
Imports GarvoVia.Tools

Public Class netzwelt_de

    Public Shared Function getInfo(ByVal url As String) As VideoInfo
        'http://www.netzwelt.de/video/cebit-natal-fly-sharp-i-700-tablet.html
        '<jwplayer:videoid id_rough="84762" id="0c5xUAhh">netzwelt-video-84762-0c5xUAhh</jwplayer:videoid>
        'http://www.netzwelt.de/xml/video/84762.xml

        Dim info As New VideoInfo

        Try
            ' The first run of 4 to 10 digits in the page address is the video ID, else the page's
            ' id_rough value is; an ID of 84762 gives the XML file 84762.xml.
            Dim id = regGet(url, "\d{4,10}")
            If (id = "") Then id = regGet(regGet(Send(url), "id_rough=""\d{4,10}"""), "\d{4,10}")
            ' Without an ID the info is returned with neither address nor errInfo.
            If (id = "") Then Return info
            Dim xmlUrl As String = String.Format("http://www.netzwelt.de/xml/video/{0}.xml", id)
            Dim html As String = Send(xmlUrl)
            Dim title As String = getTitle(html)
            Dim image As String = regGet(html, "http[\/\:\w\.\&]+.jpg")
            Dim vUrl As String
            ' The address is the text between the first <url> and </url> tags.
            vUrl = copyBetween(html, "<url>", "</url>").Replace("&amp;", "&")
            If (ShowImage) Then
                If image <> "" Then
                    info.urlImage = image
                    info.Image = GetImage(image)
                End If
            End If

            If (title <> "") Then info.Title = title

            If vUrl <> "" Then
                info.urlVideo = UrlDecode(vUrl)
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
