Imports System.Text

''' <summary>
''' Fetches the page and picks one direct video address out of its stream map. Failures do not throw
''' out of this method; they are returned in errInfo of the VideoInfo.
''' </summary>
Public Class DocsGoogleCom
#Region "GetInfo"
    Public Shared Function GetInfo(ByVal url As String) As VideoInfo
        Dim result As New VideoInfo
        Try
            Dim urlContents As String
            '该信息为编码信息，解析出来有若干itag和url
            urlContents = EasyHttp.Send(url, "", EasyHttp.HTTPMethod.GET, "", Nothing, "", "", "application/x-www-form-urlencoded")
            ' A reply starting with "Exception:" is treated as a failed request and returned
            ' unchanged as errInfo.
            If urlContents.StartsWith("Exception:") Then
                result.errInfo = urlContents
                Return result
            End If
            Dim titleName As String = getVideoTitle(urlContents)
            Dim imgUrl As String = ""
            Dim videoUrl As String = ""
            Dim params As Hashtable = New Hashtable
            Dim dict As Hashtable = New Hashtable
            ' The match includes its key, so once the quotes are removed it reads as key:value.
            ' params therefore holds at most one entry.
            Dim encode_video_urls As String = Tools.regGet(urlContents, """url_encoded_fmt_stream_map""[\:\s]+"".*?""", True)
            encode_video_urls = encode_video_urls.Replace("""", "").Trim
            If encode_video_urls <> "" Then
                If encode_video_urls.Contains(":") Then
                    ' Split cuts at every colon and only the first two parts are kept. For
                    ' example, "a:b:c" gives key "a" and value "b".
                    Dim strs() As String = encode_video_urls.Split(":")
                    Dim k As String = strs(0)
                    Dim v As String = strs(1)
                    params.Clear()
                    params.Add(k, v)
                End If
            End If
            If params.ContainsKey("title") Then
                ' A title found on the page wins; the title from params is used only when the page
                ' gave none.
                If titleName = "" Then
                    titleName = Tools.RemoveInvalidChars(Tools.UrlDecode(params("title")))
                End If
            End If
            If params.ContainsKey("thumbnail_url") Then
                If imgUrl = "" Then
                    imgUrl = Tools.UrlDecode(params("thumbnail_url"))
                End If
            End If
            If titleName <> "" Then
                result.Title = titleName
            End If
            If params.ContainsKey("url_encoded_fmt_stream_map") OrElse params.ContainsKey("adaptive_fmts") Then
                Dim url_data_strs As String = ""
                Dim rel_data_strs As String = ""
                If params.ContainsKey("url_encoded_fmt_stream_map") Then
                    url_data_strs = params("url_encoded_fmt_stream_map").ToString()
                End If
                If params.ContainsKey("adaptive_fmts") Then
                    rel_data_strs = params("adaptive_fmts").ToString()
                End If
                ' A list with no commas is taken to be still URL-encoded and is decoded once, so
                ' encoded separators become real commas before the split.
                If url_data_strs <> "" AndAlso Not url_data_strs.Contains(",") Then
                    url_data_strs = Tools.UrlDecode(url_data_strs)
                End If
                If rel_data_strs <> "" AndAlso Not rel_data_strs.Contains(",") Then
                    rel_data_strs = Tools.UrlDecode(rel_data_strs)
                End If
                ' Both lists are joined and stray commas are trimmed, so an empty half adds no
                ' empty entry. For example, "a,b" and "" give "a,b".
                Dim value As String = String.Format("{0},{1}", url_data_strs.Trim(","), rel_data_strs.Trim(",")).Trim(",")
                Dim url_data() As String = value.Split(",")
                For Each ud As String In url_data
                    ' Escaped separators become & and = again so that compat_parse_qs can split
                    ' the entry.
                    ud = ud.Replace("\u0026", "&")
                    ud = ud.Replace("\u003d", "=")
                    Dim url_data_item As Hashtable = compat_parse_qs(ud)
                    ' An entry lacking either itag or url is skipped.
                    If url_data_item.ContainsKey("itag") AndAlso url_data_item.ContainsKey("url") Then
                        Dim itag As String = url_data_item("itag")
                        Dim sb As New StringBuilder()
                        ' Only url is decoded here; signature values are appended exactly as
                        ' found.
                        sb.Append(System.Web.HttpUtility.UrlDecode(url_data_item("url")))
                        If Not sb.ToString().Contains("itag=") Then
                            sb.Append(String.Format("&itag={0}", itag))
                        End If
                        ' The order is signature, then sig, then s, and only s is deciphered. All
                        ' three are appended under the name signature.
                        If url_data_item.ContainsKey("signature") Then
                            sb.Append(String.Format("&signature={0}", url_data_item("signature")))
                        ElseIf url_data_item.ContainsKey("sig") Then
                            sb.Append(String.Format("&signature={0}", url_data_item("sig")))
                        ElseIf url_data_item.ContainsKey("s") Then
                            Dim encrypted_sig As String = url_data_item("s")
                            ' An s value with no dot makes Split(".")(1) throw, and the outer
                            ' Catch then reports the message as errInfo.
                            result.addLogs(String.Format("signature length:{0} ({1}:{2}), itag={3}", encrypted_sig.Length, encrypted_sig.Split(".")(0).Length, encrypted_sig.Split(".")(1).Length, itag))
                            Dim signature As String = decrypt_signature(encrypted_sig)
                            sb.Append(String.Format("&signature={0}", signature))
                        End If
                        If Not sb.ToString().Contains("ratebypass") Then
                            sb.Append(String.Format("&ratebypass={0}", "yes"))
                        End If
                        If url_data_item.ContainsKey("quality") Then
                            sb.Append(String.Format("&quality={0}", url_data_item("quality")))
                        End If
                        ' When an itag appears more than once, the first entry wins.
                        If Not dict.ContainsKey(itag) Then dict.Add(itag, sb.ToString())
                    End If
                Next
                If dict.Count > 0 Then
                    ' The first itag in sortedItags that is present in dict becomes urlVideo. If
                    ' none is present, urlVideo stays unset and errInfo is not filled.
                    For Each itag As String In sortedItags
                        If dict.ContainsKey(itag) Then
                            result.urlVideo = dict(itag)
                            Exit For
                        End If
                    Next
                End If
            ElseIf params.ContainsKey("reason") Then
                ' The decoded reason is returned to the caller as errInfo.
                Dim reason As String = Tools.UrlDecode(params("reason"))
                titleName = Tools.RemoveInvalidChars(reason)
                result.errInfo = reason
            End If
            Return result
        Catch ex As Exception
            result.errInfo = ex.Message
        End Try
        Return result
    End Function
#End Region

#Region "getVideoTitle"
    ''' <summary>
    ''' Tries the page title with "- YouTube" removed, then meta title, og:title and twitter:title,
    ''' and stops at the first non-empty one. Each fallback narrows in three steps: the tag, its
    ''' content attribute, then the quoted value.
    ''' </summary>
    Private Shared Function getVideoTitle(ByVal html As String) As String
        Dim result As String = Tools.getTitle(html).Replace("- YouTube", "").Trim()
        If result = "" Then
            ' <meta name="title" content="vlc练习" />
            result = Tools.RemoveInvalidChars(Tools.regGet(Tools.regGet(Tools.regGet(html, "meta name=""title"" content="".*?""", True), "content="".*?""", True), """.*?""", True).Replace("""", "").Trim())
            If result = "" Then
                ' <meta property="og:title" content="vlc练习" />
                result = Tools.RemoveInvalidChars(Tools.regGet(Tools.regGet(Tools.regGet(html, "meta property=""og:title"" content="".*?""", True), "content="".*?""", True), """.*?""", True).Replace("""", "").Trim())
                If result = "" Then
                    ' <meta name="twitter:title" content="vlc练习" />
                    result = Tools.RemoveInvalidChars(Tools.regGet(Tools.regGet(Tools.regGet(html, "meta name=""twitter:title"" content="".*?""", True), "content="".*?""", True), """.*?""", True).Replace("""", "").Trim())
                End If
            End If
        End If
        Return result
    End Function
#End Region

#Region "youtube decrypt_signature"
    ''' <summary>
    ''' Rearranges the characters of an s value using a table chosen by its total length; a length
    ''' with no table returns the input unchanged. Each table entry is either one index, which
    ''' appends that character, or "a:b", which is passed to Tools.get_sequence with an empty side
    ''' read as 0 or the full length. An index past the end throws, and the Catch in GetInfo handles
    ''' it.
    ''' </summary>
    Public Shared Function decrypt_signature(ByVal content As String) As String
        Dim chars() As Char = content.ToCharArray()
        Dim len As Integer = content.Length
        Dim style As StringBuilder = New StringBuilder()
        Dim bytes() As String = Nothing
        Select Case len
            Case 79
                bytes = New String() {"54", "77:54", "39", "53:39", "78", "38:34", "0", "33:29", "34", "28:9", "29", "8:0", "9"}
            Case 81
                bytes = New String() {"56", "79:56", "41", "55:41", "80", "40:34", "0", "33:29", "34", "28:9", "29", "8:0", "9"}
            Case 82
                bytes = New String() {"36", "79:67", "81", "66:40", "33", "39:36", "40", "35", "0", "67", "32:0", "34"}
            Case 83
                bytes = New String() {"6", "3:6", "33", "7:24", "0", "25:33", "53", "34:53", "24", "54:"}
            Case 84
                bytes = New String() {"83:36", "2", "35:26", "3", "25:3", "26"}
            Case 85
                bytes = New String() {"2:8", "0", "9:21", "65", "22:65", "84", "66:82", "21"}
            Case 86
                bytes = New String() {"83:85", "26", "79:46", "85", "45:36", "30", "35:30", "46", "29:26", "82", "25:1"}
                ' A length-86 value split 42.43 or 43.42 is rebuilt directly and returned early;
                ' any other length-86 value falls through to the table.
                If content.Contains(".") Then
                    Dim contents() As String = content.Split(".")
                    If contents(0).Length = 42 AndAlso contents(1).Length = 43 Then
                        ' The result is part one without its first 2 characters, a dot, then part
                        ' two's characters 0-19, 39, 21-38 and 20. That is 40 + 1 + 40 = 81
                        ' characters, and characters 40-42 of part two are dropped.
                        Dim sig As String = contents(0).Substring(2) + "." + contents(1).Substring(0, 20) + contents(1).Substring(39, 1) + contents(1).Substring(21, 18) + contents(1).Substring(20, 1)
                        Return sig
                    ElseIf contents(0).Length = 43 AndAlso contents(1).Length = 42 Then
                        ' Drops the first 3 characters of part one and the last 2 of part two,
                        ' giving 40 + 1 + 40 = 81 characters.
                        Dim sig As String = contents(0).Substring(3) + "." + contents(1).Substring(0, contents(1).Length - 2)
                        Return sig
                    End If
                End If
            Case 87
                bytes = New String() {"4:23", "86", "24:85"}
            Case 88
                bytes = New String() {"48", "81:67", "82", "66:62", "85", "61:48", "67", "47:12", "3", "11:3", "2", "12"}
            Case 90
                bytes = New String() {"25", "3:25", "2", "26:40", "77", "41:77", "89", "78:81"}
            Case 92
                bytes = New String() {"25", "3:25", "0", "26:42", "79", "43:79", "91", "80:83"}
        End Select
        If bytes IsNot Nothing Then
            For Each byt As String In bytes
                If byt.Contains(":") Then
                    Dim nums() As String = byt.Split(":")
                    Dim index1 As String = nums(0)
                    Dim index2 As String = nums(1)
                    If index1 = "" Then
                        index1 = 0
                    End If
                    If index2 = "" Then
                        index2 = chars.Length
                    End If
                    style.Append(Tools.get_sequence(chars, index1, index2))
                Else
                    style.Append(chars(Integer.Parse(byt)))
                End If
            Next
        Else
            Return content
        End If
        Return style.ToString()
    End Function
#End Region

#Region "youtube compat_parse_qs"
    ''' <summary>
    ''' Splits on &amp; or ; and turns + into a space, with no percent-decoding. Values keep their
    ''' inner "=": "url=a=b" gives "a=b", but trailing "=" are trimmed, so "sig=ab==" gives "ab".
    ''' For a repeated key the first value is kept, and an item without "=" becomes a key with an
    ''' empty value.
    ''' </summary>
    Private Shared Function compat_parse_qs(ByVal content As String) As Hashtable
        Dim result As Hashtable
        content = content.Trim()
        Dim contents() As String = content.Split("&"c, ";"c)
        result = New Hashtable()
        For Each item As String In contents
            If item.Contains("=") Then
                Dim kv() As String = item.Split("=")
                Dim key As String = kv(0).Replace("+", " ")
                Dim value As String = ""
                For i As Integer = 1 To kv.Length - 1
                    value &= kv(i).Replace("+", " ") & "="
                Next
                value = value.Trim("=")
                If Not result.ContainsKey(key) Then
                    result.Add(key, value)
                End If
            Else
                If Not result.ContainsKey(item) Then
                    result.Add(item, "")
                End If
            End If
        Next
        Return result
    End Function
#End Region

    ''' <summary>
    ''' Preference order for urlVideo, where earlier entries win. Reordering this list changes which
    ''' stream is chosen.
    ''' </summary>
    Private Shared sortedItags() As String = New String() {"38", "37", "22", "18", "46", "45", "44", "43", "35", "34", "6", "5", "36", "17", "84", "85", "82", "83", "102", "101", "100"}
End Class
