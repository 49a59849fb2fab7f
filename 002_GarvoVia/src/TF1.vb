''' <summary>
''' Finds the video through a chain of requests. The page html gives a player link, and that link is
''' requested with redirects followed. The final address yields a videoId, and a content request for
''' that id yields the flv address. Each step feeds the next, and a missing player link or final
''' address stops with ErrorMsg. In download mode a fixed thumbnail and the page title are filled
''' in.
''' </summary>
Module TF1

    Public Function GetInfo(url As String) As VideoInfo
        Dim info As New VideoInfo
        Try
            Dim html As String = EasyHttp.Send(url)

            If html = "" Then
                info.errInfo = ErrorMsg
                Return info
            End If
            If html.StartsWith("Exception") Then
                info.errInfo = html
                Return info
            End If
            Dim title As String = Tools.getTitle(html)
            If from = FromType.Download Then

                If ShowImage Then
                    Dim imgUrl As String = "http://s.tf1.fr/mmdia/i/70/7/2763707tvyhu.png?v=2"
                    If imgUrl <> "" Then
                        info.urlImage = imgUrl
                        info.Image = Tools.GetImage(imgUrl)
                    End If
                End If
                If title <> "" Then info.Title = title
            End If
            ' The player link is matched up to ",width" and its quotes are dropped; cutting at the
            ' first comma leaves only the link, so "…/swfpu/abc,width" becomes "…/swfpu/abc".
            Dim videoPageUrl As String = Tools.regGet(html, "http://www.wat.tv/swfpu/.*,width", True).Replace("""", "")
            Dim xmlUrl As String = ""
            If videoPageUrl <> "" Then
                xmlUrl = videoPageUrl.Substring(0, videoPageUrl.IndexOf(",")).Trim
            Else
                info.errInfo = ErrorMsg
                Return info
            End If
            Dim realUrl As String = ""
            Dim myHttpWebRequest As System.Net.HttpWebRequest = System.Net.WebRequest.Create(xmlUrl)
            With myHttpWebRequest
                .Method = "GET"
                .UserAgent = "Mozilla/4.0 (compatible; MSIE 6.0; Windows NT 5.2; SV1; .NET CLR 1.1.4322)"
                .AllowAutoRedirect = True
            End With

            Dim myHttpWebResponse As System.Net.HttpWebResponse = myHttpWebRequest.GetResponse
            ' ResponseUri is the address reached after redirects, and only it is needed, so the
            ' response is closed without reading the body.
            realUrl = myHttpWebResponse.ResponseUri.ToString
            myHttpWebResponse.Close()

            If realUrl = "" Then
                info.errInfo = ErrorMsg
                Return info
            End If
            Dim videoid As String = ""
            ' The first videoId= item wins, e.g. "a=1&videoId=42&b=2" gives "42"; if none is
            ' found, the content request is sent with an empty id.
            For Each item As String In realUrl.Split("&")
                If item.StartsWith("videoId=") Then
                    videoid = item.Substring(item.IndexOf("=") + 1).Trim
                    Exit For
                End If
            Next
            html = EasyHttp.Send("http://www.wat.tv/interface/contentv2/" & videoid)
            ' Backslashes are stripped from the match before getUrl reads it, so an escaped path
            ' such as a\/b\/c.flv becomes a/b/c.flv.
            Dim urlVideo As String = Tools.getUrl(Tools.regGet(html, "files.*id.*flv", True).Replace("\", ""))

            If urlVideo <> "" Then
                info.urlVideo = urlVideo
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
