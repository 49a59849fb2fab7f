' Sends one HTTP GET or POST request and returns the whole response body as a string. Send applies
' the shared UserAgent, writes a body only for a POST with data, and then reads the response.
' Failures are returned as text starting with "Exception:" rather than thrown, so callers must
' check for that prefix.
Imports System.IO
Imports System.Text
Imports System.Net
Public Class EasyHttp
    Public Enum HTTPMethod As Short
        HTTP_GET = 0
        HTTP_POST = 1
    End Enum
    ''' <summary>
    ''' Send reads this value for each request and then resets it to this same default, so a custom
    ''' value set before a call lasts for that one request only.
    ''' </summary>
    Public Shared Property UserAgent As String = "Mozilla/5.0 (Windows NT 6.1; rv:32.0) Gecko/20100101 Firefox/32.0"
    Private Shared cookieHashtable As Hashtable = Nothing
    Public Shared Function getCookie(ByVal url As String) As CookieCollection
        If cookieHashtable IsNot Nothing Then Return cookieHashtable.Item(url)
        Return Nothing
    End Function

    Public Shared Function Send(ByVal URL As String, Optional ByVal PostData As String = "", Optional ByVal Method As HTTPMethod = HTTPMethod.HTTP_GET, Optional ByVal ContentType As String = "") As String
        'Declaration
        Dim Request As HttpWebRequest = WebRequest.Create(URL), Response As HttpWebResponse = Nothing, sr As StreamReader = Nothing, rstream As Stream = Nothing, sContent As String = Nothing
        ' ASCII encoding turns any PostData character outside 0–127 into '?' before it is sent.
        Dim Encoding As New ASCIIEncoding, sdata() As Byte = Nothing
        Dim reqCookies As New CookieContainer
        With Request
            ' Strips the "HTTP_" prefix from the enum name: HTTP_GET gives "GET" and HTTP_POST
            ' gives "POST".
            .Method = Method.ToString.Substring(5)
            .UserAgent = UserAgent
            UserAgent = "Mozilla/5.0 (Windows NT 6.1; rv:32.0) Gecko/20100101 Firefox/32.0"
        End With
        ' A body is sent only for POST with data; when no content type is given, form encoding
        ' is used. In every other case no body is written.
        If Method = HTTPMethod.HTTP_POST AndAlso PostData <> "" Then
            If ContentType = "" Then ContentType = "application/x-www-form-urlencoded"
            sdata = Encoding.GetBytes(PostData)
            With Request
                .ContentType = ContentType
                .ContentLength = sdata.Length
            End With

            Try
                rstream = Request.GetRequestStream
                rstream.Write(sdata, 0, sdata.Length)
                rstream.Close()
            Catch ex As Exception
                Return "Exception:" & ex.Message
            Finally
                If rstream IsNot Nothing Then rstream.Close()
            End Try
        End If

        Try
            ' A non-success status is raised here as a WebException and returned as text;
            ' exceptions of any other type reach the caller.
            Response = CType(Request.GetResponse, HttpWebResponse)

            ' Passing True lets the reader choose the encoding from a byte-order mark, with UTF-8
            ' as the fallback.
            sr = New StreamReader(Response.GetResponseStream, True)
            sContent = sr.ReadToEnd
        Catch ex As WebException
            Return "Exception:" & ex.Message
        Finally
            If sr IsNot Nothing Then
                sr.Close()
            End If
        End Try
        Return sContent
    End Function

End Class
