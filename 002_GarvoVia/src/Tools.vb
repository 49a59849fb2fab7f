' Shared helpers that convert between strings, streams and bytes, hash text with MD5, pick text
' out of HTML and URLs with regular expressions, and format sizes, durations and timestamps. None
' of the methods keeps state, so they can be called in any order. getTitle and
' GetVideoUrlFromSaveVideo build on the others: getTitle runs regGet, RemoveHtmlTags, HtmlDecode,
' regRemove and RemoveInvalidChars in turn, and the video lookup passes a posted reply through
' regGet and getUrl. Most regex helpers catch their own exceptions and return "" or an empty list,
' so callers get a value rather than an error.
Imports System.Text
Imports System.IO
Imports System.Text.RegularExpressions
Imports System.Security.Cryptography


Public Class Tools

    ''' <summary>
    ''' The resource name is the namespace plus the file name, so "logo.png" looks up
    ''' "GarvoVia.logo.png". A name with no matching resource gives Nothing.
    ''' </summary>
    Public Shared Function GetResource(ByVal fileName As String) As System.IO.Stream
        Dim path As String = String.Format("{0}.{1}", "GarvoVia", fileName)
        Dim aStream As System.IO.Stream = Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream(path)
        Return aStream
    End Function

    ''' <summary>
    ''' conver string to stream  
    ''' </summary>
    ''' <param name="content"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetStreamFromString(ByVal content As String) As System.IO.Stream
        Dim asciiBytes() As Byte
        ' UTF-8 keeps non-ASCII text intact, unlike GetStream, which uses ASCII and turns such
        ' characters into "?".
        asciiBytes = Encoding.UTF8.GetBytes(content)
        Dim stream As New IO.MemoryStream(asciiBytes)
        Return stream
    End Function


    Public Shared Function GetStringFromStream(ByVal stream As System.IO.Stream) As String
        ' StreamReader reads from the stream's current position to the end, and it takes the
        ' encoding from a byte-order mark when there is one, else UTF-8.
        Dim sr As New System.IO.StreamReader(stream)
        Dim str As String = sr.ReadToEnd()
        Return str
    End Function

    Public Shared Function Md5FromString(Source As String) As String
        Dim strReturn As New System.Text.StringBuilder
        ' Both Nothing and "" throw, so a caller can never get a hash of the empty string.
        If String.IsNullOrEmpty(Source) Then Throw New ArgumentNullException()
        ' Encoding.Default decides the bytes, so for non-ASCII text the hash depends on that
        ' encoding and may differ from a UTF-8 hash.
        Dim sourceBytes As Byte() = System.Text.Encoding.Default.GetBytes(Source)

        sourceBytes = MD5.Create.ComputeHash(sourceBytes)

        For x As Integer = 0 To sourceBytes.Length - 1 Step 1
            ' "x2" writes each of the 16 bytes as two lowercase hex digits, so the result is
            ' always 32 characters long.
            strReturn.Append(sourceBytes(x).ToString("x2"))
        Next
        Return strReturn.ToString
    End Function

    ''' <summary>
    ''' copy between  fromIndex  and toIndex
    ''' </summary>
    ''' <param name="s"></param>
    ''' <param name="fromIndex"></param>
    ''' <param name="toIndex"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function get_sequence(ByVal s As Char(), ByVal fromIndex As Integer, ByVal toIndex As Integer) As String

        Dim sb As New StringBuilder
        ' Both branches leave out toIndex itself. For s = "abcde", (1, 4) gives "bcd", and (4, 1)
        ' walks backwards to give "edc".
        If (fromIndex > toIndex) Then
            For x As Integer = fromIndex To toIndex + 1 Step -1
                sb.Append(s(x).ToString)
            Next
        Else
            For x As Integer = fromIndex To toIndex - 1
                sb.Append(s(x).ToString)
            Next
        End If

        Return sb.ToString
    End Function

    Public Shared Function DateTimeToEpoch(ByVal DateTimeValue As DateTime) As Integer
        Try

            ' Seconds are counted from the Unix epoch literal parsed by CDate, using the value as
            ' given, with no conversion to UTC. CInt rounds any fractional seconds.
            Dim ret As Integer = CInt(DateTimeValue.Subtract(CDate("1.1.1970 00:00:00")).TotalSeconds)
            Return ret

        Catch ex As OverflowException

            ' A span that overflows Integer comes back as -1 rather than an exception.
            Return -1

        End Try
    End Function

    ''' <summary>
    ''' change like \u4e0a\u6d77 to string
    ''' </summary>
    ''' <param name="content"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function convertUnicodeToString(ByVal content As String)
        Return Regex.Replace(content, "\\u(?<Value>[0-9a-fA-F]{4})", Function(m As Match)
                                                                         Return ChrW(Int32.Parse(m.Groups("Value").Value, Globalization.NumberStyles.HexNumber)).ToString()
                                                                     End Function)
    End Function

    Public Shared Function Enc(ByVal strSource As String, Optional ByVal Code As Short = 32) As String
        Dim strEncStr As Byte()
        Dim objMD5Stream As Byte()
        ' The input is read as ASCII before hashing, so non-ASCII characters are hashed as "?".
        strEncStr = New System.Text.ASCIIEncoding().GetBytes(strSource)
        objMD5Stream = CType(System.Security.Cryptography.CryptoConfig.CreateFromName("MD5"), HashAlgorithm).ComputeHash(strEncStr)
        Dim myCounter As Integer
        Dim strTemp As String = ""

        For myCounter = 0 To 15
            ' Hex writes each byte with no leading zero, so the result can be shorter than 32
            ' characters and won't always match Md5FromString.
            strTemp += Hex(objMD5Stream(myCounter)).ToLower()
        Next
        Return strTemp
    End Function

    Public Shared Function parseQueryString(uri As Uri) As Hashtable
        Dim hash As New Hashtable
        Dim vars As String() = Nothing
        Dim varsParam As String = Nothing
        Dim str As String = uri.Query
        If str <> "" Then
            ' Every "?" is removed, not only the leading one, and neither keys nor values are
            ' URL-decoded.
            str = str.Replace("?", "").Trim()
            vars = str.Split(New [Char]() {"&"c})

            For Each varsParam In vars
                If varsParam.Contains("=") Then
                    Dim pair As String() = varsParam.Split(New [Char]() {"="c})
                    ' Only parts with exactly one "=" are kept, and the first value for a key
                    ' wins. "?a=1&b=2=3&a=4" gives only a = "1".
                    If pair.Length = 2 Then
                        Dim key As [String] = pair(0).Trim()
                        Dim value As [String] = pair(1).Trim()
                        If Not hash.ContainsKey(key) Then
                            hash.Add(key, value)
                        End If
                    End If
                End If
            Next
        End If
        Return hash
    End Function

    Public Shared Function GetVideoUrlFromSaveVideo(ByVal url As String, Optional ByVal referer As String = "") As String
        Dim SourceUrl As String = "http://www.savevideo.me/get/index.php"
        ' The target URL is form-encoded so its own "&" and "=" cannot split the POST body.
        Dim PostData As String = "url=" & UrlEncode(url)
        Dim html As String = EasyHttp.Send(SourceUrl, PostData, EasyHttp.HTTPMethod.POST, referer, Nothing, "", "", "application/x-www-form-urlencoded")
        If html <> "" Then
            ' Only the first absolute http link in the reply is used. getUrl then drops the href
            ' wrapper and turns "&amp;" into "&".
            Dim tmpUrl As String = regGet(html, "href=""http://.*?""")
            If tmpUrl <> "" Then
                tmpUrl = getUrl(tmpUrl)
                Return tmpUrl
            Else
                Return ""
            End If
        Else
            Return ""
        End If
    End Function

    ''' <summary>
    ''' remove Html entities
    ''' </summary>
    ''' <param name="content"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function HtmlDecode(ByVal content As String) As String
        Return System.Web.HttpUtility.HtmlDecode(content)
    End Function

    ''' <summary>
    ''' get html page title
    ''' </summary>
    ''' <param name="HtmlSource"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function getTitle(ByVal HtmlSource As String) As String
        Try
            ' Only the first title element is used, and its tags are stripped before entities are
            ' decoded.
            Dim title As String = RemoveHtmlTags(regGet(HtmlSource, "<title[\s\S]+?</title>"))
            title = HtmlDecode(title)
            ' Newlines are removed, then file-name-invalid characters, so the title can be used as
            ' part of a file name.
            title = RemoveInvalidChars(regRemove(title, "\n"))
            ' Titles are cut to 200 characters. Any exception on the way gives "".
            If title.Length > 200 Then
                title = title.Substring(0, 200)
            End If
            Return title
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Sort Array.
    ''' </summary>
    ''' <param name="Ar"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function BubbleSort(ByVal Ar As Array)
        ' Ar is sorted in place, and the same array object is returned. The comparison is
        ' late-bound, so the elements must support ">".
        Dim pass As Integer, index As Integer, temp
        Dim swapped As Boolean
        For pass = 1 To Ar.Length - 1
            swapped = False
            ' After each pass the largest remaining value is at the end, so the inner range
            ' shrinks by one. For {3,1,2}, the first pass gives {1,2,3}, and the second pass makes
            ' no swap and ends the loop.
            For index = 0 To Ar.Length - pass - 1
                If Ar(index) > Ar(index + 1) Then
                    temp = Ar(index)
                    Ar(index) = Ar(index + 1)

                    Ar(index + 1) = temp
                    swapped = True
                End If
            Next
            ' if there were no swaps this pass, the array 
            ' is already sorted - we can exit early

            If Not swapped Then Exit For
        Next
        Return Ar
    End Function


    Public Shared Function GetStream(ByVal Content As String) As IO.Stream
        ' ASCII turns any non-ASCII character into "?". Use GetStreamFromString when the text must
        ' keep such characters.
        Dim bytes As Byte() = Encoding.ASCII.GetBytes(Content)
        Dim st As New IO.MemoryStream(bytes)
        Return st
    End Function

    Public Shared Function GetImage(url As String) As System.Drawing.Image
        Try
            Dim request = DirectCast(System.Net.WebRequest.Create(url), Net.HttpWebRequest)
            ' The response is closed (the image keeps a copy), so later images get a connection.
            Using response = DirectCast(request.GetResponse(), Net.HttpWebResponse), ms As New IO.MemoryStream
                response.GetResponseStream().CopyTo(ms)
                ' The new Bitmap copies the decoded image, so it no longer needs the memory stream
                ' after Using disposes it. Any failure, from the request or from decoding, returns
                ' Nothing.
                Return New System.Drawing.Bitmap(System.Drawing.Image.FromStream(ms))
            End Using
        Catch ex As Exception
            Return Nothing
        End Try
    End Function


    Public Shared Function UrlDecode(url As String) As String
        Return System.Web.HttpUtility.UrlDecode(url)
    End Function
    Public Shared Function UrlEncode(url As String) As String
        Return System.Web.HttpUtility.UrlEncode(url)
    End Function

    Public Shared Function RemoveHtmlTags(ByVal result As String) As String
        Dim strRtn As String = result
        ' Each matched tag's text is removed wherever it appears in the string, and the result is
        ' trimmed after every removal.
        For Each match As Match In Regex.Matches(result, "<[^>]*>", RegexOptions.IgnoreCase)
            strRtn = strRtn.Replace(match.Value.Trim(), "").Trim()
        Next
        Return strRtn
    End Function

    Public Shared Function RemoveInvalidChars(ByVal str As String) As String
        ' Nothing also equals "" in Visual Basic, so it is returned as it is.
        If str = "" Then Return str
        ' Entities and the escapes %28 and %29 are turned back into characters first, and only
        ' then are the characters that are not valid in a file name removed.
        str = str.Replace("&quot;", Chr(34))
        str = str.Replace("&#039;", "'")
        str = str.Replace("%28", "(")
        str = str.Replace("%29", ")")
        Dim invalidChars As Char() = Path.GetInvalidFileNameChars()
        Try
            For Each bc As Char In invalidChars
                str = str.Replace(bc, "")
            Next
            Return str
        Catch ex As Exception
            Return ""
        End Try
    End Function

    Public Shared Function GetAutoNameFromTime(Optional ByVal ShowMillisecond As Boolean = False) As String
        If ShowMillisecond Then
            ' Hyphens stand in for ":" and spaces, so the name is valid as a file name and sorts
            ' in time order. With milliseconds, two calls in the same second still give different
            ' names.
            Return Format(Now, "yyyy-MM-dd-HH-mm-ss-fff")
        Else
            Return Format(Now, "yyyy-MM-dd-HH-mm-ss")
        End If
    End Function

    Public Shared Function FormatSizeFromByte(ByVal size As Double, Optional ByVal decimals As Integer = 2) As String
        If size < 0 Then
            ' Negative sizes come back as their plain number, with no unit.
            Return size
        End If
        Dim units As String() = {"B", "KiB", "MiB", "GiB", "TiB", "PiB", "EiB", "ZiB", "YiB"}
        Dim S As Double = size, U As Double = 0
        ' Each step divides by 1024 and moves one unit up. 1536 becomes 1.5 and gives "1.5KiB".
        While S >= 1024 And U < units.Length
            S /= 1024
            U += 1
        End While
        Dim Srnd As Double = Math.Round(S, decimals)
        Return Srnd.ToString() + units(U)
    End Function

    Public Shared Function FormatTimeFromSecondsToHHMMSS(ByVal seconds As Double, Optional ByVal mmss As Boolean = False) As String
        If mmss Then
            Dim minutes As Integer = 0
            Dim ss As Integer = 0

            ' In mm:ss form the minutes are not capped at 59, so 3725 seconds gives "62:05".
            minutes = seconds \ 60
            ss = CInt(seconds - minutes * 60)

            Return Format(minutes, "00") + ":" + Format(ss, "00")
        Else
            Dim hh As Integer = 0
            Dim minutes As Integer = 0
            Dim ss As Integer = 0

            ' 3725 seconds gives hh = 1, minutes = (3725 - 3600) \ 60 = 2 and ss = 5, so the
            ' result is "01:02:05".
            hh = seconds \ 3600
            minutes = (seconds - hh * 3600) \ 60
            ss = CInt(seconds - hh * 3600 - minutes * 60)

            Return Format(hh, "00") + ":" + Format(minutes, "00") + ":" + Format(ss, "00")
        End If
    End Function

    Public Shared Function FormatTimeFromString(ByVal duration As String) As Integer
        Try
            ' "1:02:05" gives 3725 and "02:05" gives 125. Text with no colon, a different number
            ' of parts, or a part that won't parse gives 0.
            If duration.Contains(":") Then
                Dim parts As String() = duration.Split(":"c)
                Dim hh As Integer = 0, mm As Integer = 0, ss As Integer = 0
                If parts.Length = 2 Then
                    mm = CInt(parts(0))
                    ss = CInt(parts(1))
                End If
                If parts.Length = 3 Then
                    hh = CInt(parts(0))
                    mm = CInt(parts(1))
                    ss = CInt(parts(2))
                End If
                Dim totalSeconds As Integer = hh * 3600 + mm * 60 + ss
                Return totalSeconds
            End If
        Catch ex As Exception
            Return 0
        End Try
        Return 0
    End Function

    Public Shared Function copyBetween(ByVal content As String, ByVal _from As String, ByVal _to As String) As String
        Try
            Dim fromIndex As Integer, toIndex As Integer
            Dim result As String
            ' copyBetween("id=42;x", "id=", ";") gives "42". If _to is missing, the copy runs to
            ' the end of the text. If _from is missing, "" is returned. CRLF pairs are removed, and
            ' any exception returns "".
            content = content.Trim()
            fromIndex = 0
            toIndex = content.Length
            If _from <> "" Then
                fromIndex = content.IndexOf(_from)
                If fromIndex = -1 Then Return ""
                fromIndex += _from.Length
            End If
            If _to <> "" Then
                ' The search for _to starts after _from, so a _to that appears earlier in the text
                ' is ignored.
                toIndex = content.IndexOf(_to, fromIndex)
                If toIndex = -1 Then
                    toIndex = content.Length
                End If

            End If
            result = content.Substring(fromIndex, toIndex - fromIndex)
            result = result.Replace(vbCrLf, "")
            Return result.Trim()
        Catch ex As Exception
            ' Any exception ends up at ErrCode, which returns "".
            GoTo ErrCode
        End Try
ErrCode:
        Return ""
    End Function

    Public Shared Function getUrl(ByVal content As String) As String
        Try
            ' Only the first URL-like match is returned. The character class lets "&amp;" through,
            ' and the Replace then turns it into "&".
            Dim regexp As String = "[a-zA-Z]{3,}://[a-zA-Z0-9\.\-:]+/*[a-zA-Z0-9/\\%_.-]*\?*[a-zA-Z0-9/\\%_.=&amp;,\-\+]*"
            For Each m As Match In Regex.Matches(content, regexp)
                Return m.Value.Trim().Replace("&amp;", "&")
            Next
        Catch ex As Exception
        End Try
        Return ""
    End Function

    Public Shared Function regRemove(ByVal content As String, ByVal regexp As String) As String
        Try
            ' An invalid pattern gives "" and loses the content, rather than returning it
            ' unchanged.
            Return Regex.Replace(content, regexp, "")
        Catch ex As Exception
            Return ""
        End Try
    End Function

    Public Shared Function regReplace(ByVal content As String, ByVal regexp As String, ByVal replace As String) As String
        Try
            Return Regex.Replace(content, regexp, replace)
        Catch ex As Exception
            Return ""
        End Try
    End Function

    Public Shared Function regGet(ByVal content As String, ByVal regexp As String, Optional ByVal IgnoreCase As Boolean = True) As String
        Try
            If IgnoreCase Then
                ' Only the first match is returned, trimmed, and the search ignores case unless
                ' told otherwise. If nothing matches or the pattern is invalid, "" is returned.
                For Each m As Match In Regex.Matches(content, regexp, RegexOptions.IgnoreCase)
                    Return m.Value.Trim()
                Next
            Else
                For Each m As Match In Regex.Matches(content, regexp)
                    Return m.Value.Trim()
                Next
            End If
        Catch ex As Exception
        End Try
        Return ""
    End Function
    Public Shared Function regGetAll(ByVal content As String, ByVal regexp As String) As ArrayList
        Dim result As New ArrayList
        Try
            ' Unlike regGet, this search is case-sensitive, and an invalid pattern gives an empty
            ' list.
            For Each m As Match In Regex.Matches(content, regexp)
                result.Add(m.Value.Trim())
            Next
        Catch ex As Exception
        End Try
        Return result
    End Function
    Public Shared Function regGetGroups(ByVal content As String, ByVal regexp As String) As ArrayList
        Dim result As New ArrayList
        Try
            For Each m As Match In Regex.Matches(content, regexp)
                ' Group 0, the whole match, comes before the capture groups of each match, all in
                ' one flat list. "(\d)-(\d)" on "1-2" gives {"1-2", "1", "2"}.
                For Each g As Group In m.Groups()
                    result.Add(g.Value)
                Next
            Next
        Catch ex As Exception
        End Try
        Return result
    End Function
    ''' <summary>
    ''' 获取html meta中的content，一般如注释类型的非html标签中的才用该函数获取
    ''' </summary>
    ''' <param name="name"></param>
    ''' <param name="html"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function getMetaValue(ByVal name As String, ByVal html As String) As String
        ' ".*" stops at the end of the line, so the content attribute must be on the same line as
        ' the name. For <meta name="k" content="v">, the result is "v".
        Dim result As String = regGet(html, String.Format("name=""{0}"".*", name))
        If result <> "" Then
            result = regGet(result, "content="".*?""")
            ' The quoted value is taken and its quotes are dropped. If there is no content
            ' attribute, the result is "".
            result = regGet(result, """.*?""").Replace("""", "").Trim()
        End If
        Return result
    End Function


    Public Class Base64

        Public Shared Function Encoder(ByVal content As String) As String
            ' Input is trimmed first, so text made only of blanks encodes to "" rather than to the
            ' Base64 of the blanks.
            content = content.Trim()
            If content = "" Then Return ""
            Return Trim(Convert.ToBase64String(Encoding.UTF8.GetBytes(content)))
        End Function

        Public Shared Function Decoder(ByVal content As String) As String
            Try
                content = content.Trim()
                If content = "" Then Return ""
                ' Text that is not valid Base64 makes FromBase64String throw, and the Catch
                ' returns "". The decoded bytes are read as UTF-8, to match Encoder.
                Dim rslt As Byte() = Convert.FromBase64String(content)
                Return Encoding.UTF8.GetString(rslt)
            Catch ex As Exception
                Return ""
            End Try
        End Function
    End Class
End Class
