''' <summary>
''' Scrapes the view page with CopyBetween. The title has the LiveLeak.com - prefix removed, the
''' og:image content is used as the thumbnail, and the value quoted after file: is the video link.
''' The og:video meta tags shown above are not read.
''' </summary>
Public Class liveleak_com
    'http://www.liveleak.com/view?i=e6a_1401457810
    '<meta property="og:image" content="http://cdn.liveleak.com/80279/thumbs/58582702/4x.jpg" />
    '<meta property="og:type" content="video" />
    '<meta property="og:video:type" content="video/mp4" />

    '<meta property="og:video" content="http://edge.cdn.liveleak.com/79492/liveleak/e6a_1401457810.mp4" />
    '<meta property="og:video:url" content="http://edge.cdn.liveleak.com/79492/liveleak/e6a_1401457810.mp4" />
    '<meta name="twitter:player" content="http://edge.cdn.liveleak.com/79492/liveleak/e6a_1401457810.mp4" />


    Public Shared Function getInfo(url As String) As VideoInfo
        'http://www.liveleak.com/view?i=e6a_1401457810
        Dim videoInfo As New VideoInfo
        ' Every failure path returns the same VideoInfo with errInfo set, rather than throwing.
        Try
            Dim httpContent As String = EasyHttp.Send(url)
            If httpContent = "" Then
                videoInfo.errInfo = ErrorMsg
                Return videoInfo
            End If
            If httpContent.StartsWith("Exception") Then
                videoInfo.errInfo = httpContent
                Return videoInfo
            End If
            ' E.g. LiveLeak.com - Crash gives Crash.
            Dim Title As String = getTitle(httpContent).ToString().Replace("LiveLeak.com -", "").Trim()
            If Title <> "" Then
                videoInfo.Title = Title
            End If
            Dim urlImage As String = CopyBetween(httpContent, "property=""og:image"" content=""", """")
            ' When ShowImage is set, the thumbnail link is stored and downloaded whatever
            ' CopyBetween returned.
            If ShowImage Then
                videoInfo.urlImage = urlImage
                videoInfo.Image = Tools.GetImage(urlImage)
            End If

            Dim urlVideo As String = CopyBetween(httpContent, "file: """, """")
            If urlVideo <> "" Then
                videoInfo.urlVideo = urlVideo
                Return videoInfo
            Else
                videoInfo.errInfo = ErrorMsg
                Return videoInfo
            End If
        Catch ex As Exception
            videoInfo.errInfo = "Excepion:" & ex.Message
            Return videoInfo
        End Try
    End Function
End Class
