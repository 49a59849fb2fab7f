' Stand-in for FiddlerCore (namespace Fiddler), the commercial HTTP proxy library. It has only the members
' Video Download Capture calls: FiddlerApplication runs a working HTTP proxy on 127.0.0.1 (one request per
' connection, forwarded to the host named in the request, or to the proxy named in http_proxy) and
' raises ResponseHeadersAvailable, AfterSessionComplete and, when the host can't be reached,
' BeforeReturningError, each with the Session. It never registers itself as the system proxy. HTTPS
' (CONNECT) is tunnelled, not decrypted, so CertMaker makes and trusts no certificate. WinINETCache has no
' Internet Explorer cache to clear on Linux.
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Security.Cryptography.X509Certificates
Imports System.Text
Imports System.Threading

Namespace Fiddler

    Public Delegate Sub SessionStateHandler(oSession As Session)

    Public Class FiddlerApplication

        Public Shared Event ResponseHeadersAvailable As SessionStateHandler
        Public Shared Event AfterSessionComplete As SessionStateHandler
        Public Shared Event BeforeReturningError As SessionStateHandler

        Private Shared _listener As TcpListener
        Private Shared _appName As String = ""
        Private Shared _nextId As Integer = 0

        ' The third argument asks for HTTPS decryption, which this stand-in doesn't do; the second
        ' (register as the system proxy) is never acted on.
        Public Shared Sub Startup(port As Integer, registerAsSystemProxy As Boolean, decryptSSL As Boolean)
            If IsStarted() Then Throw New InvalidOperationException("The proxy is already started.")
            Dim listener As New TcpListener(IPAddress.Loopback, port)
            listener.Start()
            _listener = listener
            Dim t As New Thread(Sub() AcceptLoop(listener)) With {.IsBackground = True, .Name = "Fiddler accept"}
            t.Start()
        End Sub

        Public Shared Sub Shutdown()
            Dim listener As TcpListener = _listener
            _listener = Nothing
            If listener IsNot Nothing Then listener.Stop()
        End Sub

        Public Shared Function IsStarted() As Boolean
            Return _listener IsNot Nothing
        End Function

        Public Shared Sub SetAppDisplayName(name As String)
            _appName = name
        End Sub

        Private Shared Sub AcceptLoop(listener As TcpListener)
            Try
                While True
                    Dim client As TcpClient = listener.AcceptTcpClient()
                    Dim t As New Thread(Sub() Serve(client)) With {.IsBackground = True}
                    t.Start()
                End While
            Catch ex As SocketException
            Catch ex As ObjectDisposedException
            End Try
        End Sub

        Private Shared Sub Serve(client As TcpClient)
            Using client
                Try
                    Dim clientStream As NetworkStream = client.GetStream()
                    Dim head As String = ReadHead(clientStream)
                    If head Is Nothing Then Return
                    Dim s As New Session(Interlocked.Increment(_nextId), head)
                    If s.RequestMethod = "CONNECT" Then
                        Tunnel(clientStream, s)
                        Return
                    End If
                    s.requestBodyBytes = ReadBody(clientStream, s.oRequest.headers, False)
                    Forward(clientStream, s)
                Catch ex As Exception
                    ' A broken connection, a malformed request or a failing handler ends this
                    ' session only.
                End Try
            End Using
        End Sub

        ' Sends the request on to its host, then the response back: headers first (after
        ' ResponseHeadersAvailable), then the body, which the session keeps.
        Private Shared Sub Forward(clientStream As NetworkStream, s As Session)
            Dim gateway As Uri = UpstreamGateway(s, "http_proxy")
            Dim server As TcpClient
            Try
                server = If(gateway Is Nothing, New TcpClient(s.hostname, s.port), New TcpClient(gateway.Host, gateway.Port))
            Catch ex As Exception
                s.responseCode = 502
                s.responseBodyBytes = Encoding.UTF8.GetBytes("Fiddler: the host " & s.host & " could not be reached. " & ex.Message)
                RaiseEvent BeforeReturningError(s)
                Dim text As String = String.Format("HTTP/1.1 502 Bad Gateway{0}Content-Type: text/plain; charset=utf-8{0}Content-Length: {1}{0}Connection: close{0}{0}", vbCrLf, s.responseBodyBytes.Length)
                Dim bytes As Byte() = Encoding.ASCII.GetBytes(text)
                clientStream.Write(bytes, 0, bytes.Length)
                clientStream.Write(s.responseBodyBytes, 0, s.responseBodyBytes.Length)
                Return
            End Try
            Using server
                Dim serverStream As NetworkStream = server.GetStream()
                Dim request As New StringBuilder()
                request.Append(s.RequestMethod).Append(" "c).Append(If(gateway Is Nothing, s.PathAndQuery, s.fullUrl)).Append(" ").Append(s.RequestVersion).Append(vbCrLf)
                For Each h As HTTPHeaderItem In s.oRequest.headers
                    If h.Name.Equals("Proxy-Connection", StringComparison.OrdinalIgnoreCase) OrElse h.Name.Equals("Connection", StringComparison.OrdinalIgnoreCase) Then Continue For
                    request.Append(h.Name).Append(": ").Append(h.Value).Append(vbCrLf)
                Next
                request.Append("Connection: close").Append(vbCrLf).Append(vbCrLf)
                Dim requestBytes As Byte() = Encoding.ASCII.GetBytes(request.ToString())
                serverStream.Write(requestBytes, 0, requestBytes.Length)
                serverStream.Write(s.requestBodyBytes, 0, s.requestBodyBytes.Length)

                Dim head As String = ReadHead(serverStream)
                If head Is Nothing Then Throw New IOException("The host closed the connection without answering.")
                s.SetResponseHead(head)
                RaiseEvent ResponseHeadersAvailable(s)

                Dim out As New StringBuilder(s.ResponseStatusLine & vbCrLf)
                For Each h As HTTPHeaderItem In s.oResponse.headers
                    If h.Name.Equals("Connection", StringComparison.OrdinalIgnoreCase) Then Continue For
                    out.Append(h.Name).Append(": ").Append(h.Value).Append(vbCrLf)
                Next
                out.Append("Connection: close").Append(vbCrLf).Append(vbCrLf)
                Dim headBytes As Byte() = Encoding.ASCII.GetBytes(out.ToString())
                clientStream.Write(headBytes, 0, headBytes.Length)
                Dim noBody As Boolean = s.RequestMethod = "HEAD" OrElse s.responseCode = 204 OrElse s.responseCode = 304 OrElse s.responseCode < 200
                s.responseBodyBytes = If(noBody, New Byte() {}, ReadBody(serverStream, s.oResponse.headers, True, clientStream))
                RaiseEvent AfterSessionComplete(s)
            End Using
        End Sub

        ' HTTPS: the bytes are passed both ways unread.
        Private Shared Sub Tunnel(clientStream As NetworkStream, s As Session)
            Dim gateway As Uri = UpstreamGateway(s, "https_proxy")
            Dim server As TcpClient
            Try
                If gateway Is Nothing Then
                    server = New TcpClient(s.hostname, s.port)
                Else
                    server = New TcpClient(gateway.Host, gateway.Port)
                    Dim connect As Byte() = Encoding.ASCII.GetBytes(String.Format("CONNECT {0}:{1} HTTP/1.1{2}Host: {0}:{1}{2}{2}", s.hostname, s.port, vbCrLf))
                    server.GetStream().Write(connect, 0, connect.Length)
                    Dim answer As String = ReadHead(server.GetStream())
                    If answer Is Nothing OrElse answer.Split(" "c)(1) <> "200" Then Throw New SocketException(CInt(SocketError.ConnectionRefused))
                End If
            Catch ex As SocketException
                Dim err As Byte() = Encoding.ASCII.GetBytes("HTTP/1.1 502 Bad Gateway" & vbCrLf & "Content-Length: 0" & vbCrLf & vbCrLf)
                clientStream.Write(err, 0, err.Length)
                Return
            End Try
            Using server
                Dim ok As Byte() = Encoding.ASCII.GetBytes("HTTP/1.1 200 Connection Established" & vbCrLf & vbCrLf)
                clientStream.Write(ok, 0, ok.Length)
                Dim serverStream As NetworkStream = server.GetStream()
                Dim up As New Thread(Sub() Pump(clientStream, serverStream)) With {.IsBackground = True}
                up.Start()
                Pump(serverStream, clientStream)
            End Using
        End Sub

        ' As FiddlerCore chains to the proxy the system had before, this one chains to the proxy named
        ' in the environment (http_proxy / https_proxy, except for hosts in no_proxy), unless that is
        ' this proxy itself.
        Private Shared Function UpstreamGateway(s As Session, variable As String) As Uri
            Dim value As String = If(Environment.GetEnvironmentVariable(variable), Environment.GetEnvironmentVariable(variable.ToUpperInvariant()))
            If String.IsNullOrEmpty(value) Then Return Nothing
            If Not value.Contains("://") Then value = "http://" & value
            Dim gateway As Uri = Nothing
            If Not Uri.TryCreate(value, UriKind.Absolute, gateway) Then Return Nothing
            Dim own As TcpListener = _listener
            If own IsNot Nothing AndAlso gateway.Port = CType(own.LocalEndpoint, IPEndPoint).Port AndAlso (gateway.IsLoopback OrElse gateway.Host = "localhost") Then Return Nothing
            Dim noProxy As String = If(Environment.GetEnvironmentVariable("no_proxy"), If(Environment.GetEnvironmentVariable("NO_PROXY"), ""))
            For Each entry As String In noProxy.Split(","c)
                Dim e As String = entry.Trim().TrimStart("."c)
                If e = "*" OrElse (e <> "" AndAlso (s.hostname = e OrElse s.hostname.EndsWith("." & e))) Then Return Nothing
            Next
            Return gateway
        End Function

        Private Shared Sub Pump(source As Stream, target As Stream)
            Try
                source.CopyTo(target)
            Catch ex As IOException
            Catch ex As ObjectDisposedException
            End Try
        End Sub

        ' Reads the start line and headers up to the blank line; Nothing when the stream ends first.
        Private Shared Function ReadHead(stream As Stream) As String
            Dim bytes As New MemoryStream()
            Dim last4 As Integer = 0
            While True
                Dim b As Integer = stream.ReadByte()
                If b < 0 Then Return Nothing
                bytes.WriteByte(CByte(b))
                last4 = (last4 << 8) Or b
                If last4 = &HD0A0D0A OrElse (last4 And &HFFFF) = &HA0A Then Exit While
            End While
            Return Encoding.GetEncoding("ISO-8859-1").GetString(bytes.ToArray())
        End Function

        ' The session keeps at most this much of a body; longer bodies are still passed on whole.
        Private Const KeptBodyLimit As Integer = 64 * 1024 * 1024

        ' Reads a body framed by Content-Length, or (for a response) up to the end of the
        ' connection, copying it to the client as it comes when one is given.
        Private Shared Function ReadBody(stream As Stream, headers As HTTPHeaders, untilClosed As Boolean, Optional copyTo As Stream = Nothing) As Byte()
            Dim kept As New MemoryStream()
            Dim remaining As Long = -1
            If headers.Exists("Content-Length") Then
                Long.TryParse(headers("Content-Length"), remaining)
            ElseIf Not untilClosed Then
                remaining = 0
            End If
            Dim buffer(65535) As Byte
            While remaining <> 0
                Dim n As Integer = stream.Read(buffer, 0, CInt(If(remaining < 0, buffer.Length, Math.Min(buffer.Length, remaining))))
                If n <= 0 Then Exit While
                If copyTo IsNot Nothing Then copyTo.Write(buffer, 0, n)
                If kept.Length + n <= KeptBodyLimit Then kept.Write(buffer, 0, n)
                If remaining > 0 Then remaining -= n
            End While
            Return kept.ToArray()
        End Function

    End Class

    ' One request through the proxy and its response.
    Public Class Session

        Public ReadOnly Property id As Integer
        Public ReadOnly Property RequestMethod As String
        Public ReadOnly Property RequestVersion As String
        Public ReadOnly Property fullUrl As String
        Public ReadOnly Property hostname As String
        Public ReadOnly Property port As Integer
        Public ReadOnly Property PathAndQuery As String
        Public ReadOnly Property oRequest As New ClientChatter()
        Public ReadOnly Property oResponse As New ServerChatter()
        Public Property responseCode As Integer
        Friend Property ResponseStatusLine As String
        Public Property requestBodyBytes As Byte() = New Byte() {}
        Public Property responseBodyBytes As Byte() = New Byte() {}

        Friend Sub New(id As Integer, head As String)
            Me.id = id
            Dim lines As String() = head.Split(New String() {vbCrLf, vbLf}, StringSplitOptions.RemoveEmptyEntries)
            Dim parts As String() = lines(0).Split(" "c)
            If parts.Length < 3 Then Throw New IOException("Not an HTTP request: " & lines(0))
            RequestMethod = parts(0).ToUpperInvariant()
            RequestVersion = parts(2)
            oRequest.headers.Parse(lines)
            If RequestMethod = "CONNECT" Then
                Dim hostPort As String() = parts(1).Split(":"c)
                hostname = hostPort(0)
                port = If(hostPort.Length > 1, CInt(hostPort(1)), 443)
                fullUrl = parts(1)
                PathAndQuery = parts(1)
                Return
            End If
            Dim target As String = parts(1)
            If Not target.Contains("://") Then target = "http://" & oRequest.headers("Host") & target
            Dim u As New Uri(target)
            hostname = u.Host
            port = u.Port
            PathAndQuery = u.PathAndQuery
            fullUrl = u.AbsoluteUri
        End Sub

        Friend Sub SetResponseHead(head As String)
            Dim lines As String() = head.Split(New String() {vbCrLf, vbLf}, StringSplitOptions.RemoveEmptyEntries)
            ResponseStatusLine = lines(0)
            Dim parts As String() = lines(0).Split(" "c)
            Dim code As Integer
            If parts.Length > 1 Then Integer.TryParse(parts(1), code)
            responseCode = code
            oResponse.headers.Parse(lines)
        End Sub

        ' Host as written in the request: the name, with the port when it isn't the default.
        Public ReadOnly Property host As String
            Get
                Return If(port = 80 OrElse (RequestMethod = "CONNECT" AndAlso port = 443), hostname, hostname & ":" & port)
            End Get
        End Property

        ' The address without its scheme.
        Public ReadOnly Property url As String
            Get
                Dim i As Integer = fullUrl.IndexOf("://")
                Return If(i < 0, fullUrl, fullUrl.Substring(i + 3))
            End Get
        End Property

        Public ReadOnly Property RequestHeaders As HTTPHeaders
            Get
                Return oRequest.headers
            End Get
        End Property

        Public ReadOnly Property ResponseHeaders As HTTPHeaders
            Get
                Return oResponse.headers
            End Get
        End Property

        Public Function GetResponseBodyAsString() As String
            Return Encoding.UTF8.GetString(responseBodyBytes)
        End Function

    End Class

    ' A side of the session: its headers, looked up by name.
    Public MustInherit Class Chatter
        Public ReadOnly Property headers As New HTTPHeaders()

        Default Public ReadOnly Property Item(name As String) As String
            Get
                Return headers(name)
            End Get
        End Property
    End Class

    Public Class ClientChatter
        Inherits Chatter
    End Class

    Public Class ServerChatter
        Inherits Chatter

        ' The media type of Content-Type, without its parameters.
        Public ReadOnly Property MIMEType As String
            Get
                Return headers("Content-Type").Split(";"c)(0).Trim()
            End Get
        End Property
    End Class

    Public Class HTTPHeaderItem
        Public Property Name As String
        Public Property Value As String
    End Class

    ' Header lines in their order; a name looks up its first value ("" when absent), case-insensitively.
    Public Class HTTPHeaders
        Implements IEnumerable(Of HTTPHeaderItem)

        Private ReadOnly _items As New List(Of HTTPHeaderItem)

        Friend Sub Parse(lines As String())
            For i As Integer = 1 To lines.Length - 1
                Dim colon As Integer = lines(i).IndexOf(":"c)
                If colon > 0 Then _items.Add(New HTTPHeaderItem With {.Name = lines(i).Substring(0, colon).Trim(), .Value = lines(i).Substring(colon + 1).Trim()})
            Next
        End Sub

        Default Public ReadOnly Property Item(name As String) As String
            Get
                Dim h As HTTPHeaderItem = _items.Find(Function(x) x.Name.Equals(name, StringComparison.OrdinalIgnoreCase))
                Return If(h Is Nothing, "", h.Value)
            End Get
        End Property

        Public Function Exists(name As String) As Boolean
            Return _items.Exists(Function(x) x.Name.Equals(name, StringComparison.OrdinalIgnoreCase))
        End Function

        Public ReadOnly Property Count As Integer
            Get
                Return _items.Count
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator(Of HTTPHeaderItem) Implements IEnumerable(Of HTTPHeaderItem).GetEnumerator
            Return _items.GetEnumerator()
        End Function

        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _items.GetEnumerator()
        End Function
    End Class

    ' No certificate is made or trusted: HTTPS is only tunnelled.
    Public Class CertMaker
        Public Shared Sub EnsureReady()
        End Sub

        Public Shared Function rootCertIsTrusted() As Boolean
            Return False
        End Function

        Public Shared Function createRootCert() As Boolean
            Return False
        End Function

        Public Shared Function trustRootCert() As Boolean
            Return False
        End Function

        Public Shared Function GetRootCertificate() As X509Certificate2
            Return Nothing
        End Function

        Public Shared Function removeFiddlerGeneratedCerts() As Boolean
            Return True
        End Function
    End Class

    ' Internet Explorer's cache doesn't exist on Linux: there is nothing to clear.
    Public Class WinINETCache
        Public Shared Sub ClearCacheItems(clearFiles As Boolean, clearCookies As Boolean)
        End Sub
    End Class

End Namespace
