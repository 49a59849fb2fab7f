' Searches music sites for tracks that match a query and turns the scraped HTML or video search
' results into Mp3Info records. Search cleans the key and tries the mp3skull scraper first. It
' falls back to the YouTube video search only when that returns Nothing, and to the paged goear
' scraper only when both return Nothing. Each scraper grows its array by one slot per accepted
' item, so a source with no hits returns Nothing rather than an empty array. GetMp3Info separately
' turns a goear page address into a direct file address by reading a tracker response.
Imports System.Text.RegularExpressions
Public Class ZenvitorMP3

    Public Class GetMp3Info
        ''' <summary>
        ''' There are three possible results: the extracted file address, the raw response text
        ''' (possibly empty) when no path is found, or "Error:" followed by the exception message.
        ''' Callers can only tell them apart by their content.
        ''' </summary>
        Function getFileUrl(url As String) As String
            Try
                If Not url.StartsWith("http://") Then
                    url = "http://" & url
                End If
                ' Takes the first "v=" token, so "...?v=abc123&x=1" yields "v=abc123" and then
                ' "abc123"; \w stops at the ampersand.
                Dim vd As String = Tools.regGet(url, "v=\w+", True)
                vd = vd.Replace("v=", "").Trim
                url = String.Format("http://www.goear.com/tracker758.php?f={0}", vd)
                Dim response As String = ""
                Dim getUrl As String = ""
                response = EasyHttp.Send(url, "", EasyHttp.HTTPMethod.GET, "", Nothing, "", "", "application/x-www-form-urlencoded")
                Dim regString As String
                If response <> "" Then
                    ' The extraction has two steps: first the whole path="http..." attribute, then
                    ' its quoted value with the quotes stripped. A response without that attribute
                    ' falls through to the final Return.
                    regString = Tools.regGet(response, "path=""http.*?""", True)
                    getUrl = Tools.regGet(regString, """.*""", True)
                    getUrl = getUrl.Replace("""", "").Trim
                    If getUrl <> "" Then
                        Return getUrl
                    End If
                End If
                Return response
            Catch ex As Exception
                Return "Error:" & ex.Message
            End Try
        End Function
    End Class

    Public Class SearchMp3
        ''' <summary>
        ''' Reads at most maxPages result pages. E_Search ends the loop before the next page is
        ''' requested.
        ''' </summary>
        Private Function searchFromGoear(key As String) As Mp3Info()
            ' Each non-greedy match is one result block, running from an li tag with no class or
            ' class "even" to its closing tag.
            Dim NextRegString As String = "(<li\s+>|<li\s+class=""even"">)[\s\S]+?</li>"
            Dim maxPages As Integer = 5
            Dim E_Search As Boolean = False
            Dim n As Integer = 0
            Dim resultArray As Mp3Info() = Nothing
            For pagenumber As Integer = 1 To maxPages
                If E_Search Then
                    Exit For
                End If
                Dim url As String = "http://www.goear.com/search/" & key & "/" & pagenumber
                Dim ResponseStr As String = EasyHttp.Send(url, "", EasyHttp.HTTPMethod.GET, "", Nothing, "", "", "application/x-www-form-urlencoded")
                Dim rsl As ArrayList = Tools.regGetAll(ResponseStr, NextRegString)
                If rsl.Count > 0 Then
                    E_Search = False

                    For Each s As String In rsl
                        ' Accepts durations such as "3:45" or "1:02:33": digits, a colon, then any
                        ' run of digits and colons.
                        Dim TimeString As String = Tools.regGet(s, "\d+:[\d\:]+", True)
                        ' The title comes from the first quoted title attribute, with the word
                        ' "Escuchar" removed.
                        Dim TitleString As String = Tools.regGet(Tools.regGet(s, "title="".*?""", True), """.*?""", True).Replace("""", "").Replace("Escuchar", "").Trim
                        TitleString = Tools.RemoveInvalidChars(TitleString)
                        Dim UrlString As String = Tools.regGet(s, "'http.*?'", True).Replace("'", "").Trim
                        ' Blocks missing a duration, a title or a link are skipped and do not
                        ' advance n.
                        If TimeString <> "" And TitleString <> "" And UrlString <> "" Then
                            ' n is both the count of accepted items and the next free index. ReDim
                            ' Preserve copies the array on every hit.
                            ReDim Preserve resultArray(n)
                            resultArray(n) = New Mp3Info
                            With resultArray(n)
                                .Title = TitleString
                                .Duration = TimeString
                                .linkUrl = UrlString
                                .SearchFrom = SearchFrom.goear
                            End With
                            n += 1
                        End If
                    Next
                    ' Decides whether to request another page. Numeric labels inside the
                    ' pagination list go into a SortedList keyed by integer, and duplicates are
                    ' skipped.
                    Dim htmlString As String = ResponseStr
                    Dim slp As New SortedList
                    Dim regTexts As String = Tools.regGet(htmlString, "<ol id=""pagination"">[\s\S]+?</ol>", True)
                    If regTexts <> "" Then
                        Dim regArray As ArrayList = Tools.regGetAll(regTexts, ">\d+<")

                        For Each s As String In regArray
                            s = Tools.regGet(s, "\d+", True)
                            If IsNumeric(s) Then
                                If Not slp.ContainsKey(CInt(s)) Then
                                    slp.Add(CInt(s), s)
                                End If
                            End If
                        Next
                        If slp.Count > 0 Then
                            ' Keys are numbers, so the last one is the greatest page number.
                            Dim pcount As Integer = CInt(slp.GetByIndex(slp.Keys.Count - 1))
                            ' For example, pagination showing 1, 2 and 3 stops the loop after page
                            ' 3. A page with no result blocks, no pagination list or no numeric
                            ' labels also stops it.
                            If pagenumber = pcount Then
                                E_Search = True
                            End If
                        Else
                            E_Search = True
                        End If
                    Else
                        E_Search = True
                    End If
                Else
                    E_Search = True
                End If
            Next
            Return resultArray
        End Function
        Private Function searchFromMp3skull(key As String) As Mp3Info()
            Dim rs As ArrayList
            Dim resp As String
            Dim resultArray As Mp3Info() = Nothing
            Dim n As Integer = 0
            ' Builds a slug from the word runs in the key. For example, "Foo+Bar-Baz" gives "foo",
            ' "bar" and "baz", then "foo_bar_baz". The hyphen is dropped because it is not \w, and
            ' Trim removes the trailing underscore.
            key = key.ToLower
            Dim regArray As ArrayList = Tools.regGetAll(key, "\w+")
            If regArray.Count > 0 Then
                key = ""
                For Each item As String In regArray
                    key &= item & "_"
                Next
            End If
            key = key.Trim("_"c)

            Dim Url As String = "http://mp3skull.com/mp3/" & key & ".html"
            resp = EasyHttp.Send(Url, "ord=br", EasyHttp.HTTPMethod.POST, "", Nothing, "", "", "application/x-www-form-urlencoded")
            ' Each match spans one result block, from the song_html div up to the next player div.
            rs = Tools.regGetAll(resp, "<div id=""song_html""[\s\S]+?<div id=""player\d+""")
            If rs.Count > 0 Then
                For Each info As String In rs
                    Dim leftInfo As String = Tools.regGet(info, "<div\s+class=""left"">[\s\S]+?</div>", True)
                    Dim mp3Duration As String = Tools.regGet(info, "\d+:[\d\:]+", True)
                    Dim mp3bitrate As String = Tools.regGet(info, "\d+\s+kbps", True)
                    ' Size is searched only inside the left div, while duration and bitrate are
                    ' searched across the whole block.
                    Dim filesize As String = Tools.regGet(leftInfo, "[\d\.]+\s+mb", True)

                    Dim Title As String = Tools.RemoveHtmlTags(Tools.regGet(info, "<b>.*</b>", True))
                    Dim DownPath As String = Tools.regGet(Tools.regGet(info, "<a\s+href=""http.*?"".*Download", True), """http.*?""", True).Trim
                    Title = Tools.HtmlDecode(Title)
                    ' Strips bracketed text, site-like names, runs of 2 to 10 whitespace
                    ' characters, "mp3" and runs of three or more dots. The next lines turn "- -"
                    ' into "-", collapse the remaining whitespace, URL-decode the title and remove
                    ' invalid characters.
                    Title = Tools.regReplace(Title, "\(.*?\)|\[.*?\]|www\.\w+\.\w{2,4}|\s{2,10}|mp3|\.{3,10}", "")
                    Title = Tools.regReplace(Title, "\-\s\-", "-")
                    Title = Tools.regReplace(Title, "\s+", " ")
                    Title = Tools.UrlDecode(Title)
                    Title = Tools.RemoveInvalidChars(Title)
                    ' Only titles longer than 256 are cut, and they are cut to 255 characters; a
                    ' title of exactly 256 is kept.
                    If Title.Length > 256 Then
                        Title = Title.Substring(0, 255)
                    End If
                    If DownPath <> "" And Title <> "" Then
                        ReDim Preserve resultArray(n)
                        resultArray(n) = New Mp3Info
                        With resultArray(n)
                            .Title = Title
                            ' Needs at least two characters after the first colon, so "3:45" and
                            ' "1:02:33" match but "3:4" does not. Unmatched durations leave
                            ' Duration empty.
                            Dim mp3time As String = Tools.regGet(mp3Duration, "\d+\:\d+[\:\d]+", True)
                            If mp3time <> "" Then
                                .Duration = Tools.FormatTimeFromSecondsToHHMMSS(Tools.FormatTimeFromString(mp3time), True)
                            End If
                            .fileUrl = DownPath.Replace("""", "")
                            .Size = filesize
                            .Bitrate = mp3bitrate
                            .SearchFrom = SearchFrom.mp3skull
                            If mp3bitrate <> "" Then
                                Dim bitRate_Val As String = Tools.regGet(mp3bitrate, "\d+", True)
                                If IsNumeric(bitRate_Val) Then
                                    ' "320 kbps" gives "320" and sets HDQuality; "256 kbps" leaves
                                    ' it False.
                                    If CDbl(bitRate_Val) >= 320 Then
                                        .HDQuality = True
                                    End If
                                End If
                            End If
                        End With
                        n += 1
                    End If
                Next
            End If
            Return resultArray
        End Function
        ''' <summary>
        ''' Entries are accepted without field checks. The video link goes into linkUrl, not
        ''' fileUrl.
        ''' </summary>
        Private Function searchFromYouTube(key As String) As Mp3Info()
            Dim resultArray As Mp3Info() = Nothing
            Dim n As Integer = 0
            Dim vs As New VideoSearch
            Dim sr As SearchInfo = vs.GetSearchResult(SearchInfo.SearchFrom.YouTube, key, 1, "Music")
            If Not sr Is Nothing AndAlso Not sr.Entrys Is Nothing Then
                For Each videoEntry As SearchInfo.VideoEntry In sr.Entrys
                    ReDim Preserve resultArray(n)
                    resultArray(n) = New Mp3Info
                    With resultArray(n)
                        .SearchFrom = SearchFrom.youtube
                        .Title = Tools.UrlDecode(videoEntry.Title)
                        .Duration = videoEntry.Duration
                        .linkUrl = videoEntry.Link
                    End With
                    n += 1
                Next
            End If
            Return resultArray
        End Function
        Function Search(ByVal key As String) As Mp3Info()
            ' Whitespace and then every character other than a hyphen or a word character becomes
            ' "+", so "a b!c" becomes "a+b+c". Only an empty key returns Nothing; a key of only
            ' spaces becomes pluses and is still searched.
            key = Regex.Replace(key, "[\s]", "+")
            key = Regex.Replace(key, "[^\-\w]", "+")
            If key = "" Then
                Return Nothing
            End If
            Dim returnRes As Mp3Info()
            returnRes = searchFromMp3skull(key)
            ' The fallback happens only on Nothing, and results from different sources are never
            ' merged.
            If returnRes Is Nothing Then
                returnRes = searchFromYouTube(key)
            End If
            If returnRes Is Nothing Then
                returnRes = searchFromGoear(key)
            End If
            Return returnRes
        End Function
    End Class

    Public Enum SearchFrom
        goear
        mp3skull
        youtube
    End Enum

    ''' <summary>
    ''' All string properties default to empty, and SearchFrom defaults to goear, so each scraper
    ''' sets it explicitly. The goear and YouTube scrapers fill linkUrl with a page link, while
    ''' mp3skull fills fileUrl with a download address.
    ''' </summary>
    Public Class Mp3Info

        Public Property Duration As String = ""

        Public Property Title As String = ""

        Public Property linkUrl As String = ""
        Public Property fileUrl As String = ""

        Public Property Desc As String = ""

        Public Property Size As String = ""

        Public Property Bitrate As String = ""
        Public Property SearchFrom As SearchFrom = SearchFrom.goear
        Public Property HDQuality As Boolean = False
    End Class
End Class
