Imports System.IO
Imports System.Text
Imports System.Net

''' <summary>
''' Page fetching for the site parsers. Failures come back as text starting with "Exception:"
''' instead of being thrown, so callers must check that prefix.
''' </summary>
Public Class EasyHttp
    Public Enum HTTPMethod As Short
        [GET] = 0
        POST = 1
        HTTP_GET = 0
        HTTP_POST = 1
    End Enum

    Private Shared Function CreateRequest(url As String, cookies As CookieContainer) As HttpWebRequest
        Dim request As HttpWebRequest = WebRequest.Create(url)
        request.UserAgent = GarvoVia.UserAgent
        If GarvoVia.Proxy IsNot Nothing Then request.Proxy = GarvoVia.Proxy
        If cookies IsNot Nothing Then request.CookieContainer = cookies
        request.AllowAutoRedirect = True
        Return request
    End Function

    ''' <summary>
    ''' Sends a GET, or a POST of postData, and returns the body. Arguments 6 and 7 are unused.
    ''' </summary>
    Public Shared Function Send(ByVal url As String, Optional ByVal postData As String = "", Optional ByVal method As HTTPMethod = HTTPMethod.GET,
                                Optional ByVal referer As String = "", Optional ByVal cookies As CookieContainer = Nothing,
                                Optional ByVal arg6 As String = "", Optional ByVal arg7 As String = "",
                                Optional ByVal contentType As String = "", Optional ByVal charset As String = "") As String
        Try
            Dim request As HttpWebRequest = CreateRequest(url, cookies)
            If referer <> "" Then request.Referer = referer
            If method = HTTPMethod.POST Then
                request.Method = "POST"
                Dim data() As Byte = Encoding.UTF8.GetBytes(postData)
                request.ContentType = If(contentType = "", "application/x-www-form-urlencoded", contentType)
                request.ContentLength = data.Length
                Using rs As Stream = request.GetRequestStream
                    rs.Write(data, 0, data.Length)
                End Using
            End If
            Using response As HttpWebResponse = request.GetResponse
                Dim enc As Encoding = Encoding.UTF8
                If charset = "" Then charset = response.CharacterSet
                Try
                    If charset <> "" Then enc = Encoding.GetEncoding(charset)
                Catch ex As Exception
                End Try
                Using sr As New StreamReader(response.GetResponseStream, enc)
                    Return sr.ReadToEnd
                End Using
            End Using
        Catch ex As Exception
            Return "Exception:" & ex.Message
        End Try
    End Function

    ''' <summary>
    ''' The third argument is a referer when it holds "://", else the page's charset (e.g. "GB2312").
    ''' A non-empty postData is sent as POST.
    ''' </summary>
    Public Shared Function Send(ByVal url As String, ByVal postData As String, ByVal refererOrCharset As String, Optional ByVal cookies As CookieContainer = Nothing) As String
        Dim method As HTTPMethod = If(postData = "", HTTPMethod.GET, HTTPMethod.POST)
        If refererOrCharset.Contains("://") Then
            Return Send(url, postData, method, refererOrCharset, cookies)
        End If
        Return Send(url, postData, method, "", cookies, "", "", "", refererOrCharset)
    End Function

    ''' <summary>
    ''' Follows redirects and returns the response even when its status is not 200; Nothing when
    ''' no response came.
    ''' </summary>
    Public Shared Function GetWebResponse(ByVal url As String, Optional ByVal cookies As CookieContainer = Nothing) As HttpWebResponse
        Try
            Return CreateRequest(url, cookies).GetResponse
        Catch ex As WebException
            Return ex.Response
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' True when the address answers with a media content type (or one containing typeHint).
    ''' </summary>
    Public Shared Function isValideVideoUrl(ByVal url As String, Optional ByVal typeHint As String = "", Optional ByRef msg As String = "") As Boolean
        Dim response As HttpWebResponse = GetWebResponse(url)
        If response Is Nothing Then
            msg = "no response"
            Return False
        End If
        Using response
            Dim ct As String = response.ContentType.ToLower
            msg = String.Format("{0} {1}", CInt(response.StatusCode), ct)
            If response.StatusCode <> HttpStatusCode.OK AndAlso response.StatusCode <> HttpStatusCode.PartialContent Then Return False
            Return GarvoVia.GetExtname(ct, "") <> "" OrElse (typeHint <> "" AndAlso ct.Contains(typeHint))
        End Using
    End Function
End Class
