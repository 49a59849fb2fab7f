' Resolves a NarutoGet episode page to a playable video address. The title is built from the
' page's title tag plus the cell after the bold Title label. Every unescape(...) argument in the
' page script is URL-decoded and searched for an address, and the results are kept once each, in
' the order regGetAll returns them. Each candidate is then routed by its path or host to one of
' three resolvers, and the first non-empty result ends the search. Each resolver fetches the
' candidate page and returns an empty string unless its extracted address passes isValideVideoUrl.
Imports GarvoVia.EasyHttp
Imports GarvoVia.Tools

Class Narutoget

    Shared Function GetInfo(ByVal url As String) As VideoInfo
        'http://www.narutoget.com/others/Funimation-NarutoShippuden-Episode-273-Dur-dich-fur-deinen-Ruhm-RE-Download.html

        Dim info As New VideoInfo
        Try
            Dim html As String = Send(url)
            ' The site suffix is stripped, so a title tag of Episode 273 - NarutoGet.com leaves
            ' Episode 273, to which the Title cell text is appended after a dash.
            Dim title As String = getTitle(html).Replace("- NarutoGet.com", "").Trim
            ' The inner regGet narrows to the row holding the bold Title label, the outer takes
            ' its first table cell, and then tags and characters invalid in file names are
            ' removed.
            Dim title2 As String = RemoveInvalidChars(RemoveHtmlTags(regGet(regGet(html, "<b>Title:</b>.*?</tr>"), "<td.*?</td>")))
            If Not title2 = "" Then
                title &= " - " & title2
            End If
            If (Not title = "") Then
                info.Title = title
            End If

            Dim Urls As New ArrayList
            Dim hashUrl As New Hashtable

            Dim jsUrlList As ArrayList = regGetAll(html, "unescape\(.*?\)")
            ' The Nothing check covers regGetAll returning no list at all, as well as an empty
            ' one.
            If (Not jsUrlList Is Nothing AndAlso jsUrlList.Count > 0) Then

                'get the urls hidden in java script code
                For Each _url As String In jsUrlList
                    _url = UrlDecode(_url)
                    Dim __url As String = getUrl(_url)
                    If Not __url = "" Then
                        ' Only the first occurrence is kept, so a link repeated in several script
                        ' blocks is resolved once, and its first position decides when its host is
                        ' tried.
                        If Not Urls.Contains(__url) Then Urls.Add(__url)
                    End If
                Next
            End If

            Dim vurl As String = ""
            'get the video urls, now support the source from "googleplayer.swf", "http://www.videoweed.es/", "medias.onlinevideohdz.info"
            For Each _url As String In Urls
                ' A candidate that is not an absolute URI makes the Uri constructor throw, which
                ' ends the whole search in the Catch instead of skipping that candidate.
                Dim uri As New Uri(_url)
                Dim host As String = uri.Host
                Dim path As String = uri.AbsolutePath

                'handle the google video urls
                'for example:http://www.narutoget.com/download/naruto-shippuden/219.html
                'the video urls sucks from http://googleplayer.swf/medias/gork.php?url=http://video.google.com/get_player?docid=-7938282332344549297
                'the interesting thing is that it will redirect two times. the real video needs to download from redirected thrice urls.(video.google.com <- and <- and <- docs.google.com)
                If (path.Contains("medias")) Then
                    ' The three tests are not exclusive: a candidate whose path contains medias
                    ' but yields nothing here is still tested against googplayer and the videoweed
                    ' host below.
                    vurl = getVideoUrlFromMedias(_url)
                    If Not vurl = "" Then
                        Exit For
                    End If
                End If

                ' getVideoUrlFromGoogle and getVideoUrlFromMedias run identical steps, so these
                ' two branches differ only in the path text that selects them.
                If (path.Contains("googplayer")) Then
                    vurl = getVideoUrlFromGoogle(_url)
                    If Not vurl = "" Then
                        Exit For
                    End If
                End If

                If (host.Contains("videoweed.es")) Then
                    vurl = getVideoUrlFromVideoweed(_url)
                    If Not vurl = "" Then
                        Exit For
                    End If
                End If

            Next

            ' When no candidate resolves, urlVideo is set to an empty string and errInfo is left
            ' unset.
            info.urlVideo = vurl
            Return info
        Catch ex As Exception
            info.errInfo = "Excepion:" & ex.Message
            Return info
        End Try
    End Function

    ''' <summary>
    ''' Fetches the player page, takes the text from the first 'file' occurrence onward, and
    ''' extracts an address from it. An empty or rejected address gives an empty string. With no
    ''' declared return type, the result reaches callers as an Object holding a String.
    ''' </summary>
    Private Shared Function getVideoUrlFromGoogle(ByVal url As String)
        Dim html As String = Send(url)
        Dim vUrl As String = regGet(html, "'file'.*")
        vUrl = getUrl(vUrl)
        If Not vUrl = "" Then
            If (isValideVideoUrl(vUrl) = False) Then
                Return ""
            Else
                Return vUrl
            End If
        End If
        Return ""
    End Function

    ''' <summary>
    ''' Performs the same fetch, 'file' match and validation as getVideoUrlFromGoogle.
    ''' </summary>
    Private Shared Function getVideoUrlFromMedias(ByVal url As String)
        Dim html As String = Send(url)
        Dim vUrl As String = regGet(html, "'file'.*")
        vUrl = getUrl(vUrl)
        If Not vUrl = "" Then
            If (isValideVideoUrl(vUrl) = False) Then
                Return ""
            Else
                Return vUrl
            End If
        End If

        Return ""
    End Function

    Private Shared Function getVideoUrlFromVideoweed(ByVal url As String)
        Dim fileStr As String
        Dim html As String = Send(url)
        Dim filekeyStr As String
        Dim videoUrl As String = ""

        ' For a line like flashvars.file="20368a92ef203"; the outer regGet keeps the quoted value
        ' and the quotes are stripped, leaving 20368a92ef203. The filekey line is read the same
        ' way.
        fileStr = regGet(regGet(html, "flashvars.file="".*?""", True), """.*?""", True).Replace("""", "").Trim
        filekeyStr = regGet(regGet(html, "flashvars.filekey="".*?""", True), """.*?""", True).Replace("""", "").Trim

        If fileStr = "" OrElse filekeyStr = "" Then
            Return videoUrl
        End If

        ' Both values are needed because they become the query of the videoweed player API, whose
        ' reply holds the media address.
        videoUrl = String.Format("http://www.videoweed.es/api/player.api.php?file={0}&key={1}", fileStr, filekeyStr)

        '"flashvars.file=""20368a92ef203"";"
        '"flashvars.filedesc=""1 Da Goddess Naruto""; ""
        'flashvars.filekey=""6.1.7602.17621.20369.10243.2a6657a7"";"
        '"flashvars.feed="""";"
        '"flashvars.backcolor=""000000""; ""
        'flashvars.frontcolor=""dddddd""; ""
        'flashvars.lightcolor=""ff0000"";"

        '"flashvars.cid=""6.1.7602.17621.20369.10243.2a6657a7""; ""
        'flashvars.autoplay=""false""; ""
        'flashvars.hd=""0""; ""
        'flashvars.url=""http://www.videoweed.es/file/20368a92ef203""; ""
        'flashvars.cats="""";"
        html = Send(videoUrl)
        videoUrl = regGet(html, "http.*?&").Replace("&", "").Trim

        ' Unlike the other two resolvers, validation here passes octet-stream as an extra
        ' argument.
        If (isValideVideoUrl(videoUrl, "octet-stream")) Then
            Return videoUrl
        End If

        Return ""
    End Function

End Class
