' Resolves a page into a stream address through a two-step XML API exchange. From the page it
' takes the title, an optional image, a video signature and a player key. The player key and
' signature are posted to obtain a player application token. The token and signature are then
' posted again to get the stream address, whose extension is recorded. Every failure, including
' missing XML nodes, ends up in errInfo.
Imports System.Xml

Friend Class Wideo
     
    Public Shared Function GetInfo(ByVal url As String) As VideoInfo
        Dim vInfo As New VideoInfo
        Try
            Dim result As String = EasyHttp.Send(url)
            If result = "" Then
                vInfo.errInfo = Func.ErrorMsg
                Return vInfo
            End If
            If result.StartsWith("Exception") Then
                vInfo.errInfo = result
                Return vInfo
            End If
            Dim title As String = Tools.getTitle(result)
            If title <> "" Then vInfo.Title = title
            If GarvoVia.ShowImage Then
                Dim urlImage As String = Tools.getUrl(Tools.regGet(result, "og:image.*", True))
                If urlImage <> "" Then
                    vInfo.urlImage = urlImage
                    vInfo.Image = Tools.GetImage(urlImage)
                End If
            End If
            ' The first match takes "video_sig" with its following spaces or "=" up to the quoted
            ' value. The second match keeps the quoted part, and the quotes are then stripped.
            Dim sig As String = Tools.regGet(Tools.regGet(result, "video_sig[\s\=]+"".*?""", True), """.*?""", True).Replace("""", "").Trim
            Dim playerKey As String = Tools.regGet(result, "playerKey=\w+", True).Replace("playerKey=", "")
            ' Only the player key is required here. An empty signature still goes into both
            ' requests.
            If playerKey = "" Then
                vInfo.errInfo = Func.ErrorMsg
                Return vInfo
            End If
            Dim post As String = String.Format("playerKey={0}&language_code=fr&player_type=kp&request_verbose=false&sig={1}", playerKey, sig)
            Dim url1 As String = "http://api.kewego.com/config/getStreamInit/"
            result = EasyHttp.Send(url1, post, EasyHttp.HTTPMethod.POST)

            Dim xml As New XmlDocument
            ' The response text is turned into a stream for XmlDocument.Load. If the message node
            ' or player_app_token is missing, a NullReferenceException is thrown and caught below.
            xml.Load(Tools.GetStream(result))
            Dim node = xml.SelectSingleNode("/kewego_response/message")
            Dim appToken As String = node("player_app_token").InnerText.Trim
            ' The host parameter is percent-encoded and ends with the first seven characters of
            ' sig. A signature shorter than seven characters throws ArgumentOutOfRangeException,
            ' which the Catch turns into errInfo.
            post = "appToken=" & appToken & "&sig=" & sig & "&mode=internal&host%5Furl=http%3A%2F%2Fwww%2Ewideo%2Efr%2Fvideo%2F" & sig.Substring(0, 7)
            url1 = "http://api.kewego.com/video/getStreamURL/"
            result = EasyHttp.Send(url1, post, EasyHttp.HTTPMethod.POST)
            ' Loading into the same XmlDocument discards the first response, so node must be
            ' selected again.
            xml.Load(Tools.GetStream(result))
            node = xml.SelectSingleNode("/kewego_response/message")
            Dim urlVideo As String = Tools.UrlDecode(node("videoStream").InnerText.Trim)
            ' The extension is read from the part before "?". For example, ".../clip.mp4?x=1"
            ' gives "mp4". An address without "?" is read whole.
            Dim ext As String = urlVideo
            If ext.Contains("?") Then ext = ext.Substring(0, ext.LastIndexOf("?"))
            ext = ext.Substring(ext.LastIndexOf(".") + 1).Trim
            If urlVideo <> "" Then
                vInfo.ExtName = ext
                vInfo.urlVideo = urlVideo
                Return vInfo
            End If
            vInfo.errInfo = Func.ErrorMsg
            Return vInfo
        Catch ex As Exception
            vInfo.errInfo = "Excepion:" & ex.Message
            Return vInfo
        End Try
    End Function

End Class
