' Resolves a lecture link to a video address in two stages. It first requests the embed player for
' the lecture id and keeps the highest-quality mp4 it can find in the player setup. If that yields
' nothing it raises needLogin and falls back to HTML stored by addHashTable under the same URL,
' which helps only if a handler fills the table before returning. The nested info class holds the
' shared login settings, that table and the helpers that read it, and a player link pointing at
' YouTube is delegated to YouTube.GetInfo.
Imports System.Web

Public Class udemy
    ''' <summary>
    ''' Handlers receive the original lecture URL and run synchronously inside GetInfo, before the
    ''' table lookup.
    ''' </summary>
    Public Delegate Sub needLoginEventHandler(url As String)
    Public Shared Event needLogin As needLoginEventHandler
    ''' <summary>
    ''' Every member is Shared, so one table and one login flag serve all calls.
    ''' </summary>
    Public Class info
        Public Shared ReadOnly Property exampleUrl As String
            Get
                Return "https://www.udemy.com/php-mysql-tutorial/#lecture/49077"
            End Get
        End Property
        Public Shared Property loginUrl As String = "https://www.udemy.com/join/login-popup/"
        Public Shared ReadOnly Property loginWindowSize As Size
            Get
                Dim ret = New Size(820, 450)
                Return ret
            End Get
        End Property
        ''' <summary>
        ''' This is a regular expression, not plain text; the escaped parentheses match a literal
        ''' name_tag('...@...') call.
        ''' </summary>
        Public Shared Property loggedinSuccessFlag As String = "mixpanel.name_tag\('.*@.*'\)"
        Public Shared Function getContentUrlFromUrl(url As String)
            ' Takes the digits that follow a slash, or else any run of 5 to 20 digits; for the
            ' example URL only /49077 has digits after a slash, giving 49077.
            Dim videoID As String = regGet(regGet(url, "\/\d+", True), "\d+", True)
            If videoID = "" Then videoID = regGet(url, "\d{5,20}", True)
            If videoID = "" Then Return ""
            Dim getUrl As String = String.Format("https://www.udemy.com/embed/{0}/?params[vars][autostart]=1", videoID)
            Return getUrl
        End Function
        Public Shared Function getVideoUrlFromHtml(html As String) As String
            ' Backslashes from escaped JSON and "&amp;" are removed so the links read as plain
            ' addresses.
            html = html.Replace("\", "").Replace("&amp;", "&")
            Dim arrVideo As ArrayList
            ' Each {"file"...} object is taken up to its first closing brace; a 720p entry beats a
            ' 360p one, among several of the same label the last wins, and any other label is
            ' ignored.
            arrVideo = regGetAll(html, "{""file"".*?}")
            Dim Url_720 As String = "", Url_360 As String = ""
            If arrVideo.Count > 0 Then
                For Each video As String In arrVideo
                    If video.Contains("720p") Then Url_720 = getUrl(video)
                    If video.Contains("360p") Then Url_360 = getUrl(video)
                Next
            End If
            Dim ret = Url_720
            If ret = "" Then ret = Url_360
            Return ret
        End Function
        Public Shared Property ht As Hashtable = Nothing
        Public Shared Property isLoggedIn As Boolean = False
        ''' <summary>
        ''' 将对应于content url的html地址，添加到哈希表里
        ''' </summary>
        ''' <param name="url">视频地址</param>
        ''' <param name="html">保存地址的html</param>
        ''' <remarks></remarks>
        Public Shared Sub addHashTable(url As String, html As String)
            ' The table is created on first use, and an existing entry for the URL is replaced, so
            ' repeated adds keep only the newest HTML.
            If ht Is Nothing Then ht = New Hashtable
            If ht.ContainsKey(url) Then ht.Remove(url)
            ht.Add(url, html)
        End Sub
    End Class
    Public Shared Function GetInfo(url As String) As VideoInfo
        Dim videoinfo As New VideoInfo
        Try


            ' The id search tries, in order, digits after a slash, a lectureId= parameter, then
            ' any 5 to 20 digit run; .../#/lecture/69523 stops at the first step with 69523.
            Dim videoID As String = regGet(regGet(url, "\/\d+", True), "\d+", True)
            If videoID = "" Then
                videoID = regGet(url, "lectureId=\d+", True)
                videoID = regGet(videoID, "\d+", True)
            End If
            If videoID = "" Then
                videoID = regGet(url, "\d{5,20}", True)
            End If
            If videoID = "" Then
                videoinfo.errInfo = "Invalid video URL, for example https://www.udemy.com/how-to-become-a-web-developer-from-scratch/#/lecture/69523"
                Return videoinfo
            End If
            Dim videoUrl As String = ""
            Dim imgUrl As String = ""
            Dim fileName As String = ""
            Dim u As New Uri(url)
            ' Slashes become spaces, the outer ones are trimmed, and the rest become hyphens, so
            ' /course-name/ with id 69523 gives the file name course-name-69523.
            Dim p As String = RemoveInvalidChars(u.AbsolutePath.Replace("/", " ").Trim.Replace(" ", "-"))
            fileName = String.Format("{0}-{1}", p, videoID)

            ' This embed address carries percent-encoded bracketed parameters and differs from the
            ' one getContentUrlFromUrl builds; GetInfo does not call that helper.
            Dim videoContentUrl As String = String.Format("https://www.udemy.com/embed/{0}/?params%5BpluginTypes%5D%5B0%5D=hd&params%5BpluginTypes%5D%5B1%5D=sharing&params%5BpluginTypes%5D%5B2%5D=shortcutplugin", videoID)
            Dim html As String = EasyHttp.Send(videoContentUrl, "", url, Nothing)
            If html <> "" Then
                Dim videoQuality = 0
                videoUrl = regGet(html, """https://.*?mp4.*?""", True).Replace("""", "").Trim
                ' The starting quality comes from a _NNNp tag in the first mp4 link, so _480p
                ' gives 480; without one it stays 0 and any labelled player source replaces it.
                Dim strQuality = regGet(regGet(videoUrl, "_\d+p", True), "\d+", True)
                If strQuality <> "" Then
                    videoQuality = CInt(strQuality)
                End If
                ' Backslashes are dropped so escaped quotes in the player setup become plain
                ' quotes that the following patterns can match.
                Dim playerInfo As String = regGet(html, "jwplayer\([\s\S]+?\)", True).Replace("\", "").Trim

                If playerInfo <> "" Then
                    Dim jsfiles As String = regGet(playerInfo, "{.*}", True)
                    If jsfiles <> "" Then
                        imgUrl = getUrl(regGet(jsfiles, """image"":"".*?""", True))
                        Dim arrVideoUrl As ArrayList = regGetAll(jsfiles, "{""file"":.*?}")
                        For Each str_out As String In arrVideoUrl
                            Dim strQuality0 = regGet(regGet(str_out, """label"":""\d+p.*?""", True), "\d+", True)
                            Dim videoUrl0 = regGet(str_out, """https://.*?""", True).Replace("""", "").Trim
                            If strQuality0 <> "" Then
                                ' Only a label higher than the current best replaces the link, so
                                ' an equal quality keeps the earlier one.
                                If strQuality0 > videoQuality Then
                                    videoQuality = CInt(strQuality0)
                                    videoUrl = videoUrl0
                                End If
                            End If
                        Next
                    End If
                End If

            End If
            If videoUrl = "" Then '视频地址为空，
                ' RaiseEvent runs any handlers before the next line, so a handler that logs in and
                ' calls addHashTable for this URL makes the stored HTML available at once.
                RaiseEvent needLogin(url)
                If info.ht IsNot Nothing AndAlso info.ht.ContainsKey(url) Then
                    Dim videoHtml As String = info.ht(url)
                    ' fileName was already built from the path and id, so the page title is used
                    ' only if that came out empty.
                    If fileName = "" Then
                        Dim videoTitle As String = getTitle(videoHtml)
                        If videoTitle <> "" Then fileName = videoTitle
                    End If
                    videoUrl = info.getVideoUrlFromHtml(videoHtml)
                    imgUrl = regGet(videoHtml, "udemyimages.*?jpg", True)
                    If imgUrl <> "" Then imgUrl = "https://" & imgUrl
                End If
            Else
                Try
                    '如果视频地址指向了youtube
                    Dim uri2 As New Uri(videoUrl)
                    Dim domainName As String = uri2.Host.ToLower
                    If domainName.Contains("youtube.com") OrElse domainName.Contains("youtu.be") Then
                        Return YouTube.GetInfo(videoUrl)
                    End If
                Catch ex As Exception
                    videoinfo.addLogs(ex.Message)
                End Try
            End If
            If fileName <> "" Then videoinfo.Title = fileName
            ' When images are shown, urlImage and Image are set even if imgUrl is empty.
            If ShowImage Then
                videoinfo.urlImage = imgUrl
                videoinfo.Image = GetImage(imgUrl)
            End If
            ' Without a video address the result still keeps its title and image but gets
            ' ErrorMsg.
            If videoUrl <> "" Then
                videoinfo.Title = fileName
                videoinfo.urlVideo = videoUrl
                Return videoinfo
            End If
            videoinfo.errInfo = ErrorMsg
            Return videoinfo
        Catch ex As Exception
            videoinfo.errInfo = "Exception:" + ex.Message
            Return videoinfo
        End Try
    End Function


End Class
