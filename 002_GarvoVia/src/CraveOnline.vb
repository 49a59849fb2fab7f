' Reads the video's RSS feed address from a page, then takes the title, thumbnail and video link
' from the feed's first item. Two requests are made in sequence, and the first one's response is
' not checked for errors before being searched. Title and image are only used in Download mode.
' Any exception, including a missing element, is reported as errInfo.
Imports System.Xml

Module CraveOnline

    Function GetInfo(url As String) As VideoInfo
        Dim vi As New VideoInfo
        Try

            Dim strTmp As String
            strTmp = EasyHttp.Send(url, "", EasyHttp.HTTPMethod.GET, "", Nothing, "", "", "application/x-www-form-urlencoded")
            Dim xmlurl As String = Tools.regGet(strTmp, "file.*http.*""", True).Replace("""", "")
            ' After the quotes are removed, the feed address is whatever follows the first comma.
            ' For example, file,FEED yields FEED. With no comma, IndexOf returns -1, so
            ' Substring(0) keeps the whole string.
            xmlurl = xmlurl.Substring(xmlurl.IndexOf(",") + 1).Trim

            Dim str As String = EasyHttp.Send(xmlurl, "", EasyHttp.HTTPMethod.GET, "", Nothing, "", "", "application/x-www-form-urlencoded")
            If str = "" Then
                vi.errInfo = Func.ErrorMsg
                Return vi
            End If
            If str.StartsWith("Exception") Then
                vi.errInfo = str
                Return vi
            End If

            Dim xmldoc As New XmlDocument
            xmldoc.XmlResolver = Nothing
            ' The feed text is parsed in memory with external resolution turned off.
            xmldoc.LoadXml(str)
            Dim node As XmlNode
            ' Only the first item in the feed is used. If the feed has no item, node is Nothing
            ' and the member access below throws into the outer Catch.
            node = xmldoc.SelectSingleNode("/rss/channel/item")
            Dim title, image_url, video_url As String
            title = ""
            image_url = ""
            video_url = ""
            With node
                ' The feed's link element, not a media enclosure, is taken as the video address.
                title = Tools.RemoveInvalidChars(.Item("title").InnerText.Trim)
                image_url = .Item("image").InnerText.Trim
                video_url = .Item("link").InnerText.Trim
            End With

            If Func.from = FromType.Download Then
                If title <> "" Then
                    vi.Title = title
                End If

                If GarvoVia.ShowImage Then
                    If image_url <> "" Then
                        vi.urlImage = image_url
                        vi.Image = Tools.GetImage(image_url)
                    End If
                End If
            End If

            ' Success depends only on the link being non-empty, and a missing title or image does
            ' not cause failure.
            If video_url <> "" Then
                vi.urlVideo = video_url.Trim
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
