' Uses the id after # in the page URL to look up the title and thumbnail in the site's RSS
' playlist, and builds the flv address directly from that id. The page fetch serves only to find
' the playlist address. The XML is then scanned for the item whose guid equals the id. The title
' is set regardless of the from mode.
Imports System.Xml
Imports System.IO
Module StupidVideos
    Public Function GetInfo(url As String) As VideoInfo
        Dim vi As New VideoInfo
        Try
            ' Without a # there is no id, so no request is made.
            If Not url.Contains("#") Then
                vi.errInfo = ErrorMsg
                Return vi
            End If

            Dim id As String = url.Substring(url.LastIndexOf("#") + 1)
            Dim Html As String = EasyHttp.Send(url, "", EasyHttp.HTTPMethod.GET, "", Nothing, "", "", "application/x-www-form-urlencoded")
            If Html = "" Then
                vi.errInfo = ErrorMsg
                Return vi
            End If
            If Html.StartsWith("Exception") Then
                vi.errInfo = Html
                Return vi
            End If
            Dim title As String = ""
            Dim Image As String = ""
            ' The playlist address is quoted in the page. Quotes are removed, and the match is
            ' then cut back so it starts at http.
            Dim xml As String = regGet(Html, "playlist.*rss.*'", True).Replace("'", "")
            xml = regGet(xml, "http.*", True)
            ' All ampersands are deleted before parsing. An empty or malformed response makes
            ' LoadXml throw, and the Catch turns that into errInfo.
            Html = EasyHttp.Send(xml, "", EasyHttp.HTTPMethod.GET, "", Nothing, "", "", "application/x-www-form-urlencoded").Replace("&", "")

            Dim doc As New XmlDocument()
            ' Setting XmlResolver to Nothing stops the document from resolving external DTDs or
            ' entities while it loads.
            doc.XmlResolver = Nothing
            doc.LoadXml(Html)
            Dim nodes As XmlNodeList = doc.SelectNodes("/rss/channel/item")
            ' Only the first item whose guid equals the id is used. If no item matches, the title
            ' and thumbnail stay unset.
            For Each node As XmlNode In nodes
                Dim guid As String = node("guid").InnerText.Trim()
                If guid = id Then
                    title = node("title").InnerText.Trim()
                    Image = node("enclosure").Attributes("url").Value.Trim()
                    
                    If title <> "" Then
                        vi.Title = title
                    End If
                    If ShowImage Then
                        If Image = "" Then
                            ' If the enclosure url is empty, a fixed site logo is used as the
                            ' thumbnail.
                            Image = "http://www.stupidvideos.com/images/modules/feed_logo.jpg"
                        End If
                        vi.urlImage = Image
                        vi.Image = GetImage(Image)
                    End If

                    Exit For

                End If
            Next
            ' The id's first six characters form three directory levels; for example, id 12345678
            ' gives .../2/00/12/34/56/12345678.flv. An id shorter than six characters throws here
            ' and ends in errInfo. No playlist match is needed for the video address.
            Dim d1 As String = id.Substring(0, 2)
            Dim d2 As String = id.Substring(2, 2)
            Dim d3 As String = id.Substring(4, 2)
            Dim VideoUrl As String = "http://videos.stupidvideos.com/2/00/" + d1 + "/" + d2 + "/" + d3 + "/" + id + ".flv"
            If VideoUrl <> "" Then
                vi.urlVideo = VideoUrl.Trim()
                Return vi
            Else
                vi.errInfo = ErrorMsg
                Return vi
            End If
        Catch ex As Exception
            vi.errInfo = "Excepion:" + ex.Message
            Return vi
        End Try
    End Function
End Module
