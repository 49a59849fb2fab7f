' Finds a music video's file name in its page, then looks it up in the site's XML playlist to get
' the title, thumbnail and video address. Title and image are only filled when Func.from is
' Download, while the video address is returned in every mode. Missing data or any exception is
' reported through errInfo.
Imports System.Xml

Module Blastro


    Function GetInfo(url As String) As VideoInfo
        Dim vi As New VideoInfo
        Try
            Dim str As String = EasyHttp.Send(url, "", EasyHttp.HTTPMethod.GET, "", Nothing, "", "", "application/x-www-form-urlencoded")
            If str = "" Then
                vi.errInfo = Func.ErrorMsg
                Return vi
            End If
            If str.StartsWith("Exception") Then
                vi.errInfo = str
                Return vi
            End If

            Dim video_urlTmp1, videoId, title, image_urlTmp, playlistUrl As String
            title = ""
            video_urlTmp1 = ""
            image_urlTmp = ""
            ' The file name is the text after "filename=" up to the first "&". For example,
            ' filename=abc123&pageID yields abc123. Without an "&", Substring(0, -1) throws and
            ' the outer Catch reports it.
            videoId = Tools.regGet(str, "filename=.*pageID", True).Replace("filename=", "")
            videoId = videoId.Substring(0, videoId.IndexOf("&")).Trim

            playlistUrl = "http://www.blastro.com/pl_videos.php?filename=" + videoId
            Dim xmldoc As New XmlDocument
            ' Clearing XmlResolver stops the parser from fetching external entities or DTDs while
            ' loading the playlist.
            xmldoc.XmlResolver = Nothing
            xmldoc.Load(playlistUrl)
            Dim nodes As XmlNodeList
            nodes = xmldoc.SelectNodes("/mediaPlaylist/media")
            For Each node As XmlNode In nodes
                ' Only the first media entry whose file name equals videoId, ignoring case, is
                ' used. If none matches, all three values stay empty.
                If node("filename").InnerText.ToLower.Trim = videoId.ToLower Then
                    title = node("title").InnerText.Trim
                    video_urlTmp1 = node("url").InnerText.Trim
                    image_urlTmp = node("thumbnail").InnerText.Trim
                    Exit For
                End If
            Next

            If Func.from = FromType.Download Then
                If title <> "" Then
                    vi.Title = title
                End If

                If GarvoVia.ShowImage Then
                    If image_urlTmp <> "" Then
                        vi.urlImage = image_urlTmp
                        vi.Image = Tools.GetImage(image_urlTmp)
                    End If
                End If

            End If

            ' The result depends only on the video address, and a missing title or thumbnail does
            ' not cause failure.
            If video_urlTmp1 <> "" Then
                vi.urlVideo = video_urlTmp1.Trim
                Return vi
            End If
            vi.errInfo = Func.ErrorMsg
            Return vi
        Catch ex As Exception
            vi.errInfo = "Excepion:" + ex.Message
            Return vi
        End Try
    End Function

End Module
