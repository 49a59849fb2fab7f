Imports System.Net
Imports System.Net.Sockets

''' <summary>GarvoVia's test-window jobs, through GarvoVia.GetInfo as Form1 calls it, against pages served on 127.0.0.1.</summary>
Public Class GarvoViaTests
    Implements IDisposable

    Private Shared ReadOnly Pages As New Dictionary(Of String, String) From {
        {"http://vimeo.com/12345678", "<title>Cats on Vimeo</title><div data-config-url=""http://player.vimeo.com/video/12345678/config?a=1&amp;b=2"">"},
        {"http://player.vimeo.com/video/12345678/config?a=1&b=2", "{""video"":{""title"":""Vimeo Cats"",""thumbs"":{""640"":""http://i.test/640.jpg"",""1280"":""http://i.test/1280.jpg""}},""request"":{""files"":{""progressive"":[{""quality"":""360p"",""url"":""http://media.test/v360.mp4""},{""quality"":""720p"",""url"":""http://media.test/v720.mp4""}]}}}"},
        {"http://www.dailymotion.com/video/x15urjx_slug", "<title>DM</title><meta property=""og:image"" content=""http://i.test/dm.jpg"">" & vbLf & "<script>var p = buildPlayer({""metadata"":{""title"":""Dailymotion Dogs"",""qualities"":{""480"":[{""type"":""video/mp4"",""url"":""http://media.test/dm480.mp4""}],""720"":[{""type"":""video/mp4"",""url"":""http://media.test/dm720.mp4""}]}}});</script>"},
        {"http://www.funnyordie.com/videos/abc123/x", "<title>Funny Clip</title>" & vbLf & "<meta property=""og:image"" content=""http://i.test/fod.jpg"">" & vbLf & "<source src=""http://vo.fod4.com/v/clip.mp4"">"},
        {"http://www.howcast.com/videos/123-x", "<title>How To Cast</title><script>jwplayer(""p"").setup({ file: ""http://media.test/howcast.mp4"", image: ""http://i.test/howcast.jpg"" })</script>"},
        {"http://www.somevideos.test/watch/1", "<html><head><title>Generic Clip Page</title></head><body><video src=""http://media.test/generic.mp4""></video></body></html>"},
        {"http://www.novideo.test/page", "<html><head><title>Just text</title></head><body>Nothing here.</body></html>"}}

    Private ReadOnly server As TcpListener
    Private ReadOnly av As GarvoVia.GarvoVia

    Public Sub New()
        server = New TcpListener(IPAddress.Loopback, 0)
        server.Start()
        Dim proxy As String = "http://127.0.0.1:" & CType(server.LocalEndpoint, IPEndPoint).Port
        Dim t As New Threading.Thread(AddressOf Serve) With {.IsBackground = True}
        t.Start()
        WebRequest.DefaultWebProxy = New WebProxy(proxy)
        Environment.SetEnvironmentVariable("http_proxy", proxy)
        ' The helper is looked up beside the program, here the test runner; its second place is two levels above UserAppDataPath.
        Dim helperDir As String = IO.Directory.GetParent(IO.Directory.GetParent(Application.UserAppDataPath).ToString()).ToString()
        If Not IO.File.Exists(IO.Path.Combine(helperDir, "GarvoViaHelper.dll")) Then IO.File.Copy(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "GarvoViaHelper.dll"), IO.Path.Combine(helperDir, "GarvoViaHelper.dll"))
        av = New GarvoVia.GarvoVia()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        server.Stop()
    End Sub

    ''' <summary>Answers proxy requests (absolute URLs) from Pages; media and image paths get a typed body, anything else 404.</summary>
    Private Sub Serve()
        Try
            Do
                Dim c As TcpClient = server.AcceptTcpClient()
                Threading.ThreadPool.QueueUserWorkItem(
                    Sub()
                        Using s As NetworkStream = c.GetStream(), r As New IO.StreamReader(s)
                            Dim url As String = r.ReadLine().Split(" "c)(1)
                            While r.ReadLine() <> "" : End While
                            Dim type As String = If(url.EndsWith(".mp4"), "video/mp4", If(url.EndsWith(".jpg"), "image/jpeg", "text/html"))
                            Dim body As String = If(Pages.ContainsKey(url), Pages(url), If(type = "text/html", Nothing, "0000"))
                            Dim head As String = If(body Is Nothing, "HTTP/1.0 404 Not Found", "HTTP/1.0 200 OK")
                            Dim bytes() As Byte = Text.Encoding.UTF8.GetBytes(body & "")
                            Dim reply() As Byte = Text.Encoding.ASCII.GetBytes(String.Format("{0}" & vbCrLf & "Content-Type: {1}" & vbCrLf & "Content-Length: {2}" & vbCrLf & "Connection: close" & vbCrLf & vbCrLf, head, type, bytes.Length))
                            s.Write(reply, 0, reply.Length)
                            s.Write(bytes, 0, bytes.Length)
                        End Using
                        c.Close()
                    End Sub)
            Loop
        Catch ex As SocketException
        End Try
    End Sub

    <Fact>
    Public Sub SiteList_FillsAndUrlPicksItsSite()
        Dim sites() As String = av.AllSupportedWebsites
        Assert.Equal({"# Unknown #", "youtube.com", "vimeo.com", "dailymotion.com", "metacafe.com"}, sites.Take(5).ToArray())
        Assert.True(sites.Length > 500)
        Assert.Equal("funnyordie.com", sites(av.CheckVideoType("http://www.funnyordie.com/videos/abc123/x")))
        Assert.Equal(0, av.CheckVideoType("http://www.novideo.test/page"))
    End Sub

    <Theory>
    <InlineData("http://vimeo.com/12345678", "Vimeo Cats", "http://i.test/1280.jpg", "http://media.test/v720.mp4")>
    <InlineData("http://www.dailymotion.com/video/x15urjx_slug", "Dailymotion Dogs", "http://i.test/dm.jpg", "http://media.test/dm720.mp4")>
    <InlineData("http://www.funnyordie.com/videos/abc123/x", "Funny Clip", "http://i.test/fod.jpg", "http://vo.fod4.com/v/clip.mp4")>
    <InlineData("http://www.howcast.com/videos/123-x", "How To Cast", "http://i.test/howcast.jpg", "http://media.test/howcast.mp4")>
    Public Sub GetInfo_SiteExtractor_ReturnsTitleImageAndVideo(url As String, title As String, image As String, video As String)
        Dim vi As GarvoVia.VideoInfo = av.GetInfo(url)
        Assert.Equal({title, image, video, ""}, {vi.Title, vi.urlImage, vi.urlVideo, vi.errInfo})
    End Sub

    <Fact>
    Public Sub GetInfo_UnknownHost_FallsBackToTheVideoHelper()
        Dim vi As GarvoVia.VideoInfo = av.GetInfo("http://www.somevideos.test/watch/1")
        Assert.Equal("http://media.test/generic.mp4", vi.urlVideo)
        Assert.StartsWith("Generic Clip Page", vi.Title)
    End Sub

    <Fact>
    Public Sub GetInfo_PageWithoutVideo_GivesFailureText()
        Dim vi As GarvoVia.VideoInfo = av.GetInfo("http://www.novideo.test/page")
        Assert.Equal("", vi.urlVideo)
        Assert.Contains("Unsupported URL", vi.errInfo)
    End Sub

    <Fact>
    Public Sub CopyBetween_TakesTheTextBetweenMarkers()
        Assert.Equal("middle", GarvoVia.Tools.copyBetween("abc[s]middle[e]xyz", "[s]", "[e]"))
        Assert.Equal("middle[e]xyz", GarvoVia.Tools.copyBetween("abc[s]middle[e]xyz", "[s]", "[x]"))
        Assert.Equal("", GarvoVia.Tools.copyBetween("abc middle[e]xyz", "[s]", "[e]"))
    End Sub

    <Fact>
    Public Sub ConvertUnicodeToString_DecodesHexEscapes_AndLeavesOtherBackslashesAlone()
        Assert.Equal("C:\users上海", GarvoVia.Tools.convertUnicodeToString("C:\users\u4e0a\u6d77"))
    End Sub

    <Fact>
    Public Sub CheckVideoType_NeedsThePathSomeSitesRequire()
        Assert.Equal(0, av.CheckVideoType("http://www.break.com/index/x"))
        Assert.NotEqual(0, av.CheckVideoType("http://www.break.com/video/x"))
        Assert.Equal(0, av.CheckVideoType("http://www.rai.tv/x.html"))
        Assert.NotEqual(0, av.CheckVideoType("http://www.rai.tv/dl/x.html"))
        Assert.Equal(0, av.CheckVideoType("not a url"))
    End Sub

    <Theory>
    <InlineData("http://v.youku.com/v_show/id_x.html", "youku.com")>
    <InlineData("http://videos.tf1.fr/x.html", "videos.tf1.fr")>
    <InlineData("http://www.video.mediaset.it/video/x.html", "video.mediaset.it")>
    <InlineData("http://my.safaribooksonline.com/9780768690729", "safaribooksonline.com")>
    <InlineData("http://www.nhk.or.jp/kokokoza/x.html", "nhk.or.jp")>
    Public Sub CheckVideoType_HostRules_PickTheListedSite(url As String, site As String)
        Assert.Equal(site, av.AllSupportedWebsites(av.CheckVideoType(url)))
    End Sub
End Class
