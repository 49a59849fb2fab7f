' Resolves a movie2k watch page to a direct video address. The page is fetched, the address of a
' player config is pulled from its flashvars text, and that config is loaded as XML whose file
' element under /config holds the video address. A thumbnail and the page title are collected only
' when from equals FromType.Download. Failures come back in errInfo on the returned VideoInfo, not
' as exceptions.
Imports GarvoVia.EasyHttp
Imports GarvoVia.Tools
Imports System.Xml

Module Movie2k
    Public Function GetInfo(ByVal url As String) As VideoInfo
        'http://www.movie2k.com/watch-25827-Inglourious-Basterds-online.html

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
            Dim mediaUrl As String = getUrl(regGet(html, "flashvars.*value.*config=http.*"))
            'http://www.movie2k.com/movie_config.php?Playerconfig&mediaid=25827
            Dim mediaXml As String = Send(mediaUrl)
            Dim xml As XmlDocument = New XmlDocument
            ' With the resolver cleared, Load does not fetch external DTDs or entities that the
            ' config document refers to.
            xml.XmlResolver = Nothing
            xml.Load(GetStream(mediaXml))
            Dim xmlnode As XmlNode = xml.SelectSingleNode("/config")
            Dim vUrl As String
            If (from = FromType.Download) Then
                If (ShowImage) Then
                    Dim imgUrl As String = regGet(html, "img.*src.*jpg")
                    If (imgUrl <> "") Then
                        imgUrl = "http://www.movie2k.com/" & imgUrl.Substring(imgUrl.IndexOf(""""c) + 1).Trim
                        info.urlImage = imgUrl
                        info.Image = GetImage(imgUrl)
                    End If
                End If

                Dim title As String = getTitle(html)
                If (title <> "") Then info.Title = title
            End If
            ' A config without a /config root or a file element leaves a Nothing reference here,
            ' and the resulting exception is reported through the Catch.
            vUrl = xmlnode("file").InnerText.Trim
            If (vUrl <> "") Then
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

End Module
