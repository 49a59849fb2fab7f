' Resolves a CNTV page to segmented video URLs. The page is scraped for the title, the image and
' the first identifier found among videoCenterId, filePath plus a long videoId, a VIDE id and a
' flashvars file name, and that identifier builds the URL of a JSON description. Each chapters2,
' chapters or lowChapters array in the reply becomes a VideoSegments entry labelled by getFormat.
' urlVideo is set only when the hd entry holds exactly one URL.
Imports System.IO
Imports Newtonsoft.Json.Linq

Public Class cntv_cn

    Shared Function getInfo(url As String) As VideoInfo
        Dim info As New VideoInfo

        Try
            ' This only checks that the URL has two slash-separated digit runs, such as
            ' /20100603/102821; the value is not used afterwards.
            Dim path As String = Tools.regGet(url, "/\d+/\d+")
            If path = "" Then
                info.errInfo = "Invalid video URL, for example http://english.cntv.cn/program/learnchinese/20100603/102821.shtml"
                Return info
            End If

            Dim html As String = EasyHttp.Send(url)
            If html = "" Then
                info.errInfo = ErrorMsg
                Return info
            End If

            Dim title As String = Tools.getTitle(html).Replace("CCTV News - CNTV English", "").Trim()
            Dim image As String = Tools.getUrl(Tools.regGet(html, "flvImgUrl="".*?"""))
            Dim xmlUrl As String = ""

            ' The match looks like "videoCenterId","abc". Removing the quotes and the key name and
            ' trimming the commas leaves abc.
            Dim videoCenterId As String = Tools.regGet(html, """videoCenterId"","".*?""").Replace("""", "").Replace("videoCenterId", "").Trim(","c).Trim()
            If videoCenterId <> "" Then
                xmlUrl = String.Format("http://vdn.apps.cntv.cn/api/getHttpVideoInfo.do?pid={0}&tz=-8&from=&url={1}&idl=&idlr=&modifyed=", videoCenterId, Tools.UrlEncode(url))
            Else
                Dim filePath As String = Tools.regGet(html, "filePath=/[\w\/]+").Replace("filePath=", "").Trim("/"c).Trim()
                Dim videoId As String = Tools.regGet(Tools.regGet(html, "videoId=\d+"), "\d+")
                ' The videoId is split after its eighth character, so 201006031234 gives path1
                ' 20100603 and path2 1234. This is why at least nine digits are required.
                If filePath <> "" AndAlso videoId <> "" AndAlso videoId.Length >= 9 Then
                    Dim path1 As String = videoId.Substring(0, 8)
                    Dim path2 As String = videoId.Substring(8)

                    Dim domain As String = Tools.regGet(Tools.regGet(html, "configPath=http://.?[\w\.]+"), "http.*")
                    ' A fixed host is used when the page has no configPath.
                    If domain = "" Then domain = "http://english.cntv.cn"

                    xmlUrl = String.Format("{0}/{1}/{2}/{3}.txt", domain, filePath, path1, path2)
                Else
                    videoId = Tools.regGet(Tools.regGet(html, "id=VIDE\d+"), "\d+")
                    If videoId <> "" Then
                        xmlUrl = String.Format("http://space.tv.cctv.com/playcfg/flv_info_new.jsp?&videoId=VIDE{0}", videoId)
                    Else
                        ' From flashvars="id=xyz&... this leaves xyz as the file name.
                        Dim fileName As String = Tools.regGet(html, "flashvars="".*?&").Trim("&"c).Replace("""", "").Replace("flashvars=", "").Replace("id=", "").Trim()
                        If fileName <> "" Then
                            xmlUrl = String.Format("http://xml.vod.cctv.com/flvxml{0}.txt", fileName)
                        End If
                    End If
                End If

            End If

            If xmlUrl = "" Then
                info.errInfo = ErrorMsg
                Return info
            End If

            html = EasyHttp.Send(xmlUrl)
            ' The greedy match keeps everything from the first { to the last }, dropping any
            ' wrapper text so that JObject.Parse gets bare JSON.
            html = Tools.regGet(html, "{[\s\S]+}")

            Dim jo As JObject = JObject.Parse(html)

            info.Title = title
            ' The page's flvImgUrl wins. Otherwise imagePath at the top level is used, then image
            ' inside video.
            If image = "" Then
                If jo("imagePath") IsNot Nothing Then
                    image = jo("imagePath").ToString()
                ElseIf jo("video") IsNot Nothing Then
                    If jo("video")("image") IsNot Nothing Then
                        image = jo("video")("image").ToString()
                    End If
                End If
            End If

            If ShowImage Then
                If image <> "" Then
                    info.urlImage = image
                    info.Image = Tools.GetImage(image)
                End If
            End If

            Dim i As Integer = 0
            Dim urls As VideoInfo.VideoSegments() = Nothing

            Dim arrFormat As String() = New String(2) {"chapters2", "chapters", "lowChapters"}

            ' The chapter arrays may sit under video or at the top level, so the root object is
            ' used when video is absent.
            Dim video As JObject = CType(jo("video"), JObject)
            If video Is Nothing Then video = jo

            ' The array order fixes the segment order: hd, then standard, then low. urls grows by
            ' one slot for each format present, so a reply with only chapters and lowChapters
            ' gives two entries.
            For Each fmt As String In arrFormat
                If video(fmt) IsNot Nothing Then
                    ReDim Preserve urls(i)

                    urls(i) = New VideoInfo.VideoSegments
                    Dim seg As VideoInfo.VideoSegments = urls(i)
                    seg.format = getFormat(fmt)

                    Dim jarray As JArray = CType(video(fmt), JArray)
                    For Each j As JToken In jarray.Children()
                        Dim chapterUrl As String = j("url").ToString()

                        Dim testUri As Uri
                        ' A chapter URL that does not parse as an absolute Uri is treated as
                        ' relative and prefixed with the CCTV flash path.
                        Try
                            testUri = New Uri(chapterUrl)
                        Catch ex1 As Exception
                            chapterUrl = String.Format("http://v.cctv.com/flash/{0}", chapterUrl)
                        End Try

                        seg.videoUrls.Add(chapterUrl)
                    Next

                    seg = Nothing

                    i += 1
                End If
            Next

            ' urls stays Nothing when none of the three arrays exists.
            If urls Is Nothing Then
                info.errInfo = ErrorMsg
                Return info
            End If

            info.SegmentVideoUrls = urls

            If urls.Length >= 0 Then
                ' A single-file hd entry is also exposed as urlVideo. When hd has several parts or
                ' is missing, urlVideo stays empty and only SegmentVideoUrls carries the
                ' addresses.
                For Each segment As VideoInfo.VideoSegments In urls
                    If segment.format = "hd" Then
                        If segment.videoUrls.Count = 1 Then
                            info.urlVideo = segment.videoUrls(0).ToString()
                            Exit For
                        End If
                    End If
                Next
            End If

            Return info
        Catch ex As Exception
            info.errInfo = "Excepion:" & ex.Message
            Return info
        End Try
    End Function

    ''' <summary>
    ''' Maps the JSON array names to quality labels, and any other name is labelled hd.
    ''' </summary>
    Private Shared Function getFormat(fmt As String) As String
        Dim old As String() = New String(2) {"chapters2", "chapters", "lowChapters"}
        Dim new1 As String() = New String(2) {"hd", "standard", "low"}

        Select Case fmt
            Case "chapters2"
                Return "hd"
            Case "chapters"
                Return "standard"
            Case "lowChapters"
                Return "low"
            Case Else
                Return "hd"
        End Select
    End Function

End Class
