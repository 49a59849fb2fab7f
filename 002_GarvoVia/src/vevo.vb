' Looks up a Vevo video by id and turns the AuthenticateVideo JSON into metadata or download URLs.
' getJsonObjectFromUrl takes the id from the page path or from query parameters and fetches the
' JSON through VideoSearch.GetHtmlFromCache; both public methods depend on it. getJsonInformation
' returns the title, the formatted duration, the first main artist and the genre list through
' ByRef parameters. getInfo handles the two approval states. When access is refused, it logs the
' regional refusal and builds a title from the watch URL. When access is granted, it walks the
' source-type-2 video versions, checks each rendition URL, keeps the first valid High, Med and Low
' URLs, and chooses the best of them.
Imports System
Imports System.Xml
Imports System.Collections
Imports System.Web
Imports System.Runtime.InteropServices
Imports System.Security.Cryptography
Imports Newtonsoft.Json.Linq

Public Class vevo
    Private Shared Function getJsonObjectFromUrl(ByVal url As String) As JObject
        Try
            '<div id="video-player" class="watch" data-video-id="GBDUW1100058" videourl="http://cache.vevo.com/assets/html/embed.html?video=GBDUW1100058" >
            Dim pageUri As New Uri(url)
            ' The id is the first run of 8 to 20 uppercase letters or digits in the path:
            ' "/watch/artist/song/GBDUW1100058" gives GBDUW1100058. Lowercase segments never
            ' match.
            Dim videoId As String = Tools.regGet(pageUri.AbsolutePath, "[A-Z\d]{8,20}", True)

            If videoId = "" Then
                ' Query fallback: videoId wins over video. If neither is present, the id stays
                ' empty and the request goes out with an empty isrc.
                Dim dic As Hashtable = Tools.parseQueryString(pageUri)
                If dic.ContainsKey("videoId") Then
                    videoId = dic("videoId")
                ElseIf dic.ContainsKey("video") Then
                    videoId = dic("video")
                End If
            End If
            Dim jsonUrl As String = String.Format("http://videoplayer.vevo.com/VideoService/AuthenticateVideo?isrc={0}", videoId)
            Dim html As String = VideoSearch.GetHtmlFromCache(jsonUrl)
            ' A body that is not JSON makes Parse throw, and the empty Catch turns that into
            ' Nothing.
            Dim jo As JObject = JObject.Parse(html)

            Return jo
        Catch ex As Exception

        End Try

        ' When Nothing comes back, the callers' jo(...) lookups throw into their own Catch blocks.
        ' getJsonInformation then returns False, and getInfo writes the message to errInfo.
        Return Nothing
    End Function
    Public Shared Function getJsonInformation(ByVal url As String, ByRef title As String, ByRef duration As String, ByRef artist As String, ByRef geners As String) As Boolean
        Try


            Dim jo As JObject = getJsonObjectFromUrl(url)
            ' The value is lowered and trimmed, so only "false" in any letter case stops the
            ' lookup here.
            Dim isApproved As String = jo("isApproved").ToString.ToLower.Trim
            If isApproved = "false" Then
                Return False
            End If
            title = Tools.RemoveInvalidChars(jo("video")("title").ToString.Trim)

            ' Only the first run of digits is kept. When it is numeric, it is formatted from
            ' seconds to hh:mm:ss; otherwise it is left as extracted, possibly empty.
            duration = Tools.regGet(jo("video")("duration").ToString.Trim, "\d+", True)
            If IsNumeric(duration) Then
                duration = Tools.FormatTimeFromSecondsToHHMMSS(duration)
            End If

            ' Artist and genres each have their own Try, so a missing or non-array field leaves
            ' that ByRef value unchanged without failing the call.
            Try
                Dim mainArtist As JArray = DirectCast(jo("video")("mainArtists"), JArray)
                If mainArtist.Count > 0 Then
                    artist = mainArtist(0)("artistName").ToString
                End If
            Catch ex As Exception

            End Try
            Try
                Dim geners2 As JArray = DirectCast(jo("video")("genres"), JArray)

                For Each v As JToken In geners2.Children
                    ' Each genre is appended after ", ", starting from the caller's value. An
                    ' empty start with Pop and Rock gives ", Pop, Rock", and the two trims turn
                    ' that into "Pop, Rock".
                    geners &= ", " & v.ToString
                Next
                geners = geners.Trim(","c).Trim
            Catch ex As Exception

            End Try
            ' True means the video is approved and the title was read; artist and genres may still
            ' be unset.
            Return True
        Catch ex As Exception

        End Try
        Return False
    End Function

    Public Shared Function getInfo(ByVal url As String) As VideoInfo
        Dim info As New VideoInfo
        Try
            Dim title As String = ""
            Dim urlImage As String = ""
            Dim jo As JObject = getJsonObjectFromUrl(url)
            Dim isApproved As String = jo("isApproved").ToString.ToLower.Trim
            ' A value other than "false" or "true" matches neither branch, so info comes back with
            ' no URL and no errInfo.
            If isApproved = "false" Then
                Dim statusMessage As String = jo("statusMessage").ToString
                Dim countryCode As String = jo("countryCode").ToString
                info.addLogs("")
                info.addLogs("isApproved   : " & isApproved)
                info.addLogs("countryCode  : " & countryCode)
                info.addLogs("errorMessage : " & "Sorry! The page you are looking for is not available in your region.")
                info.addLogs("statusMessage: " & statusMessage)

                Dim pageUri As New Uri(url)
                ' The fallback title needs at least five path segments and joins segments 2 to 4
                ' with " - ". Uri.Segments keep their trailing slashes, so "/watch/artist/song/ID"
                ' gives "artist/ - song/ - ID" before RemoveInvalidChars.
                If pageUri.AbsolutePath.StartsWith("/watch") Then
                    If pageUri.Segments.Length >= 5 Then
                        title = Tools.RemoveInvalidChars(String.Format("{0} - {1} - {2}", pageUri.Segments(2), pageUri.Segments(3), pageUri.Segments(4)))
                        info.Title = title
                    End If
                End If
                'statusCode=2
                'statusMessage=This country is outside the video's authorized territory
                info.errInfo = Func.ErrorMsg
            ElseIf isApproved = "true" Then
                title = Tools.RemoveInvalidChars(jo("video")("title").ToString.Trim)
                urlImage = jo("video")("imageUrl").ToString.Trim
                If GarvoVia.ShowImage Then
                    If urlImage <> "" Then
                        info.urlImage = urlImage
                        info.Image = Tools.GetImage(urlImage)
                    End If
                End If
                If title <> "" Then
                    info.Title = title
                End If
                Dim videoVersions As JArray = DirectCast(jo("video")("videoVersions"), JArray)
                Dim urlVideo As String = ""
                Dim vevoVideoFromats As New VideoInfo.Vevo
                ' Only versions with sourceType 2 and non-empty data are parsed. Their data is an
                ' XML string of rendition elements.
                For Each video As JToken In videoVersions.Children

                    Dim sourceType As String = video("sourceType").ToString
                    Dim data As String = video("data").ToString

                    If sourceType = 2 AndAlso data <> "" Then
                        Dim xmlDoc As New XmlDocument
                        xmlDoc.Load(Tools.GetStreamFromString(data))
                        Dim renditions As XmlNodeList = xmlDoc.SelectNodes("/renditions/rendition")
                        If renditions.Count > 0 Then
                            For Each node As XmlNode In renditions
                                Dim name As String = node.Attributes("name").Value.Trim 'ex: High
                                Dim url_2 As String = node.Attributes("url").Value
                                Dim fw As String = node.Attributes("frameWidth").Value 'ex: 1920
                                Dim msg As String = ""
                                ' Every rendition URL is probed with isValideVideoUrl before use,
                                ' and the result and message are logged, so a scan can cost one
                                ' request per rendition.
                                Dim validVideoUrl As Boolean = EasyHttp.isValideVideoUrl(url_2, "", msg)
                                info.addLogs(String.Format("check url: {0} => {1} {2}", url_2, validVideoUrl, msg).Trim())

                                If validVideoUrl Then
                                    Dim format As VevoVideoFromat = VevoVideoFromat.none

                                    ' HD requires the name High and a URL containing 1920, 1280 or
                                    ' 720. A High rendition without one of these gets no quality
                                    ' and is never recorded.
                                    If name = "High" AndAlso (url_2.Contains("1920") OrElse url_2.Contains("1280") OrElse url_2.Contains("720")) Then
                                        ' Only the first valid URL of each quality is kept here;
                                        ' later ones of the same quality only reach the urls map.
                                        If vevoVideoFromats.urlHD = "" Then
                                            vevoVideoFromats.urlHD = url_2
                                        End If
                                        format = VevoVideoFromat.videoHD
                                    End If
                                    If name = "Med" Then
                                        If vevoVideoFromats.urlSD = "" Then
                                            vevoVideoFromats.urlSD = url_2
                                        End If
                                        format = VevoVideoFromat.videoSD
                                    End If
                                    If name = "Low" Then
                                        If vevoVideoFromats.urlLD = "" Then
                                            vevoVideoFromats.urlLD = url_2
                                        End If
                                        format = VevoVideoFromat.videoLD
                                    End If
                                    If format >= 0 Then
                                        ' urls is keyed by URL, so a rendition that repeats a URL
                                        ' keeps its first quality.
                                        If Not vevoVideoFromats.urls.ContainsKey(url_2) Then
                                            vevoVideoFromats.urls.Add(url_2, format)
                                        End If
                                    End If
                                    ' Once both HD and SD are found, the inner loop exits, and the
                                    ' check after it ends the outer loop as well. A Low rendition
                                    ' listed later is then never checked, and urlLD stays empty.
                                    If vevoVideoFromats.urlHD <> "" AndAlso vevoVideoFromats.urlSD <> "" Then
                                        info.addLogs("check url OK")
                                        info.addLogs("urlHD: " & vevoVideoFromats.urlHD)
                                        info.addLogs("urlSD: " & vevoVideoFromats.urlSD)

                                        Exit For
                                    End If
                                End If
                            Next

                            If vevoVideoFromats.urlHD <> "" AndAlso vevoVideoFromats.urlSD <> "" Then
                                Exit For
                            End If
                        End If
                    End If

                Next
                ' The preference order is HD, then SD, then LD. The chosen URL is decoded, and the
                ' full set stays available in VevoVideoUrls.
                urlVideo = vevoVideoFromats.urlHD
                If urlVideo = "" Then urlVideo = vevoVideoFromats.urlSD
                If urlVideo = "" Then urlVideo = vevoVideoFromats.urlLD
                If urlVideo <> "" Then
                    info.VevoVideoUrls = vevoVideoFromats
                    info.urlVideo = Tools.UrlDecode(urlVideo)
                    Return info
                Else
                    ' Approved, but no rendition passed the check, so the shared error message is
                    ' set.
                    info.errInfo = Func.ErrorMsg
                End If
            End If
            Return info
        Catch ex As Exception
            info.errInfo = "Excepion:" & ex.Message
            Return info
        End Try

    End Function

End Class
