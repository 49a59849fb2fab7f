Module ESPNVideo
#Region "GetInfo"
    Public Function GetInfo(ByVal url As String) As VideoInfo
        Dim result As New VideoInfo
        Try
            Dim urlContents As String = EasyHttp.Send(url, "", EasyHttp.HTTPMethod.GET, "", Nothing, "", "", "application/x-www-form-urlencoded")
            If urlContents = "" Then
                result.errInfo = ErrorMsg
                Return result
            End If
            If urlContents.StartsWith("Exception") Then
                result.errInfo = urlContents
                Return result
            End If

            'Var path = '/motion/2010/0216/dm_100216_nba_top_5_tearaway_dime/'    
            Dim videoId As String = Tools.regGet(Tools.regGet(urlContents, "\bvideo/\bclip.\w*=\d*--", True), "\d*\d", True)
            videoId = videoId.Substring(videoId.LastIndexOf("=") + 1).Trim

            ' player-01.swf?path=/motion/2010/0216/dm_100216_nba_top_5_tearaway_dime/?playerCode=espn.videohub.megaplayer%4001
            Dim playerCode As String = Tools.regGet(urlContents, "flashvars.player.*""", True).Replace("""", "")
            ' Keeps the text after the last "="; the sample above yields
            ' "espn.videohub.megaplayer%4001".
            playerCode = playerCode.Substring(playerCode.LastIndexOf("=") + 1).Trim

            Dim getUrl As String = "http://sports.espn.go.com/videohub/mpf/config/player/playlist.xml?id=" & videoId & "&player=" & playerCode
            ' This reply is not checked for "Exception" text; a reply that is not XML makes Load
            ' throw, and the Catch reports it.
            urlContents = EasyHttp.Send(getUrl, "", EasyHttp.HTTPMethod.GET, "", Nothing, "", "", "application/x-www-form-urlencoded")
            Dim xml As Xml.XmlDocument = New Xml.XmlDocument
            xml.Load(Tools.GetStream(urlContents))
            ' Only the first playlist item is used. If the item, thumbnailurl, headline or
            ' asseturl is missing, a null reference is raised and reported through the Catch.
            Dim xn As Xml.XmlNode = xml.SelectSingleNode("/playlist/channel/item")
            If from = FromType.Download Then
                If ShowImage Then
                    Dim imgUrl As String = "http://assets.espn.go.com" & xn("thumbnailurl").InnerText
                    If imgUrl <> "" Then
                        result.urlImage = imgUrl
                        result.Image = Tools.GetImage(imgUrl)
                    End If
                End If
                Dim titleName As String = Tools.RemoveInvalidChars(xn("headline").InnerText.Trim())
                If titleName <> "" Then
                    result.Title = titleName
                End If
            End If
            Dim temp_video_url As String = ""
            Dim node As Xml.XmlElement = xn("asseturl")
            ' The high attribute takes precedence over the element text.
            If node.HasAttribute("high") Then
                temp_video_url = node.Attributes("high").Value.Trim()
            Else
                temp_video_url = node.InnerText.Trim()
            End If
            node = Nothing
            Dim video_url As String = temp_video_url
            If video_url <> "" Then
                ' Keeps the text after the first "=" and prefixes the motion host; for example,
                ' "x=2010/clip.mp4" gives ".../motion/2010/clip.mp4". With no "=", the whole value
                ' is kept.
                video_url = "http://brsseavideo-ak.espn.go.com/motion/" & video_url.Substring(video_url.IndexOf("=") + 1).Trim
                result.urlVideo = Tools.UrlDecode(video_url)
                Return result
            Else
                result.errInfo = ErrorMsg
                Return result
            End If
        Catch ex As Exception
            result.errInfo = "Excepion:" & ex.Message
        End Try
        Return result
    End Function
#End Region
End Module
