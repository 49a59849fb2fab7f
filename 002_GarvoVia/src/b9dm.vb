' Turns a b9dm episode page into download information. getInfo fetches the page and reads the
' quoted value of its `var url=` script variable, then branches on what that value contains.
' Sina-backed players are expanded into one segment list from the play XML. video.tt players are
' handed to YouTubeDLHelper. 56.com players are resolved through a JSON file list, keeping the
' largest file. Any other value is treated as a direct file or a `?file=` link. Failures are
' written to errInfo instead of being thrown. getChaptersTotalSize works on such a segment and
' sums the Content-Length of its URLs.
Imports System.Xml
Imports System.Net

Public Class b9dm
    Public Shared Function getInfo(ByVal url As String) As VideoInfo
        Dim info As New VideoInfo
        Try
            ' The id is only a validity check: the URL must contain a part such as "/57444.html".
            ' The captured value is not used afterwards.
            Dim id As String = Tools.regGet(url, "/\d+\.html", True)
            If id = "" Then
                info.errInfo = "Invalid video URL, for example http://up.b9dm.com/lz/57444.html"
                Return info
            End If
            Dim html As String = EasyHttp.Send(url)
            ' An empty body counts as a failed download and is reported with the shared
            ' Func.ErrorMsg.
            If html = "" Then
                info.errInfo = Func.ErrorMsg
                Return info
            End If
            Dim title As String = Tools.getTitle(html)
            info.Title = title
            ' Extraction happens in two steps. The first match takes the whole `var url="..."`
            ' assignment, and the second takes the first quoted string inside it, with the quotes
            ' removed. The branches below choose by substrings of this value.
            Dim videoUrlTxt As String = Tools.regGet(Tools.regGet(html, "var url="".*?""", True), """.*?""", True).Replace("""", "").Trim
            If videoUrlTxt.Contains("b9sina") Then
                '显示为一个flv,b9sina是sina的,还得分段
                Dim vid As String = Tools.regGet(Tools.regGet(videoUrlTxt, "vid=\d+", True), "\d+", True)
                ' The ran query value is built from a fixed prefix with the current year, month
                ' and millisecond placed inside it.
                Dim url_v As String = String.Format("http://v.iask.com/v_play.php?vid={0}&uid=0&pid=0&tid=0&plid=5&prid=&referrer=&ran=0.7156{1}94{2}{3}&r=up.b9dm.com&v=4.1.42.22&p=i&k=3b33", vid, Now.Year, Now.Month, Now.Millisecond)
                Dim data As String = EasyHttp.Send(url_v)

                Dim doc As New XmlDocument
                Dim segInfoArray() As VideoInfo.VideoSegments = Nothing
                ' A response that is not XML makes Load throw, and the outer Catch turns that into
                ' errInfo.
                doc.Load(Tools.GetStreamFromString(data))
                Dim totalLength As Long = 0
                Dim durls As XmlNodeList = doc.SelectNodes("/video/durl")
                ' All durl entries go into one segment at index 0. ReDim creates that
                ' single-element array.
                ReDim Preserve segInfoArray(0)
                segInfoArray(0) = New VideoInfo.VideoSegments
                For Each durl As XmlNode In durls
                    segInfoArray(0).videoUrls.Add(durl("url").InnerText)
                    ' The length text is converted implicitly, so a non-numeric value throws. The
                    ' running total is stored on every pass, so after the loop size holds the sum;
                    ' lengths 120 and 95 give 215.
                    totalLength += durl("length").InnerText
                    segInfoArray(0).size = totalLength
                Next
                info.SegmentVideoUrls = segInfoArray


            ElseIf videoUrlTxt.Contains("video.tt") Then
                info = YouTubeDLHelper.GetInfo(videoUrlTxt)
                ' The title from this page replaces whatever the helper returned.
                info.Title = title
            ElseIf videoUrlTxt.Contains("56.com") Then
                ' The id is the word that follows "open_": "open_abc123" yields "abc123".
                Dim vid As String = Tools.regGet(videoUrlTxt, "open_\w+", True).Replace("open_", "").Trim
                'http://vxml.56.com/json/113548174/?src=out
                Dim url_infs As String = String.Format("http://vxml.56.com/json/{0}/?src=out", vid)
                Dim ret As String = EasyHttp.Send(url_infs)
                Dim rfilesText As String = Tools.regGet(ret, """rfiles"":\[.*?\]", True)
                ' Only the rfiles array is scanned, and each "{...}" match is treated as one
                ' candidate file. The match is a lazy regex rather than a JSON parse, so it ends
                ' at the first closing brace.
                Dim rfilesArray As ArrayList = Tools.regGetAll(rfilesText, "{.*?}")

                Dim maxSize As Integer = 0
                ' The loop keeps the URL of the entry with the largest numeric filesize. Entries
                ' with no filesize, or with a size equal to the current maximum, never replace it.
                ' Sizes 300, 900 and 500 select the second entry.
                For Each rf As String In rfilesArray
                    Dim w = Tools.regGet(rf, """filesize"":""\d+""", True)
                    Dim q = Tools.regGet(w, "\d+", True)
                    Dim w2 = Tools.getUrl(rf)
                    If IsNumeric(q) Then
                        If q > maxSize Then
                            maxSize = q
                            info.urlVideo = w2
                        End If
                    End If
                Next
            Else

                ' Fallback path: when GarvoVia.GetExtname reports an extension, the value is used
                ' directly, with anything up to and including "?file=" cut off. Otherwise only the
                ' text after "?file=" is taken.
                If GarvoVia.GetExtname("", videoUrlTxt) <> "" Then
                    If videoUrlTxt.Contains("?file=") Then
                        videoUrlTxt = Tools.regGet(videoUrlTxt, "\?file=.*", True).Replace("?file=", "").Trim
                    End If
                    info.urlVideo = videoUrlTxt
                Else
                    Dim url_video As String = Tools.regGet(videoUrlTxt, "\?file=.*", True).Replace("?file=", "").Trim
                    info.urlVideo = url_video
                End If


            End If


            Return info
        Catch ex As Exception
            ' Every exception, including XML and missing-node errors, reaches the caller through
            ' errInfo rather than as a throw.
            info.errInfo = "Excepion:" & ex.Message
            Return info
        End Try
    End Function

    ''' <summary>
    ''' Maps a chapter-list key to a quality label; any unknown key falls back to "hd".
    ''' </summary>
    Private Shared Function getFormat(ByVal fmt As String) As String


        Dim fmts() As String = New String() {"chapters2", "chapters", "lowChapters"}
        Dim fmtCache() As String = New String() {"hd", "standard", "low"}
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

    ''' <summary>
    ''' Makes one request per segment URL and adds up each response's Content-Length. If a request
    ''' returns Nothing, the method returns 0 at once and drops any sum gathered so far. A non-OK
    ''' response is closed and retried once; a second failure adds nothing.
    ''' </summary>
    Public Shared Function getChaptersTotalSize(ByVal segInfo As VideoInfo.VideoSegments) As UInt32
        Dim size As Long = 0
        For Each v As String In segInfo.videoUrls

            Dim webResponse As HttpWebResponse = EasyHttp.GetWebResponse(v)
            If webResponse Is Nothing Then Return 0

            If webResponse.StatusCode = HttpStatusCode.OK Then
                size += webResponse.ContentLength
                ' Every response is closed before the next request so that its connection is
                ' released.
                webResponse.Close()
            Else
                webResponse.Close()
                Dim webResponse2 As HttpWebResponse = EasyHttp.GetWebResponse(v)
                If webResponse2 IsNot Nothing AndAlso webResponse2.StatusCode = HttpStatusCode.OK Then
                    size += webResponse2.ContentLength
                End If
                If webResponse2 IsNot Nothing Then webResponse2.Close()
            End If

        Next
        Return size
    End Function
End Class
