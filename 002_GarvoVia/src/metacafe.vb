''' <summary>
''' Resolves a Metacafe page in three tiers. A path containing "/watch/yt-&lt;id&gt;/" is handed to
''' YouTube.GetInfo. Otherwise, the URL-decoded flashVars value is searched for a mediaURL entry
''' carrying a __gda__ token. Failing that, a player .swf URL built from a numeric id is requested,
''' and the redirected address is parsed for mediaURL and title. The title and thumbnail are read
''' from the page HTML before the link search.
''' </summary>
Module Metacafe
    Public Function getInfo(ByVal url As String) As VideoInfo
        Dim vi As New VideoInfo()
        Try
            Dim response As String, videoUrl As String, title As String, urlImage As String
            ' The inner match isolates the "/watch/yt-.../" segment, and the outer match strips it
            ' down to the id, so ".../watch/yt-AbC_12/name/" gives "AbC_12".
            Dim tmpyt = Tools.regGet(Tools.regGet(url, "/watch/yt-[^/]+/"), "yt-[^/]+").Replace("yt-", "").Trim()
            If tmpyt <> "" Then
                Dim urlyt As String = "http://www.youtube.com/watch?v=" + tmpyt
                vi = YouTube.GetInfo(urlyt)
                Return vi
            End If
            response = EasyHttp.Send(url)
            ' An empty page or one containing "ErrMsg" sets errInfo but does not return. A later
            ' tier that finds a link therefore returns it with that error text still set.
            If response = "" Or response.Contains("ErrMsg") Then vi.errInfo = ErrorMsg

            If response.StartsWith("Exception") Then
                vi.errInfo = response
                Return vi
            End If


            title = Tools.getTitle(response)
            If title <> "" Then
                vi.Title = title
            End If
            If GarvoVia.ShowImage Then
                urlImage = Tools.getUrl(Tools.regGet(response, "property=""og:image"".*"))
                If urlImage <> "" Then
                    vi.urlImage = urlImage
                    vi.Image = Tools.GetImage(urlImage)
                End If
            End If

            videoUrl = ""
            Dim str As String
            str = Tools.UrlDecode(Tools.regGet(response, "id=""flashVars"".*name=""flashvars"".*value="".*?"""))
            If str <> "" Then
                Dim li = Tools.regGetAll(str, "mediaURL.*?}")
                If li.Count > 0 Then
                    For Each tmp As String In li
                        If tmp.Contains("__gda__") Then
                            Dim t = tmp.Replace("\", "")
                            Dim mediaUrl = Tools.regGet(t, """http.*?""").Replace("""", "").Trim()
                            ' With backslashes removed, the entry holds "value":"<token>".
                            ' Removing the quotes gives value:<token>, and removing the prefix
                            ' leaves the token, which becomes mediaUrl?__gda__=<token>.
                            Dim gdaUrl = Tools.regGet(t, """value"":"".*?""").Replace("""", "").Replace("value:", "")
                            If mediaUrl <> "" And gdaUrl <> "" Then
                                videoUrl = String.Format("{0}?__gda__={1}", mediaUrl, gdaUrl)
                                Exit For
                            End If
                        End If
                    Next
                End If
            End If
            If videoUrl <> "" Then
                videoUrl = videoUrl.Replace("&postRollContentURL", "").Replace("mediaURL=", "").Trim()
                vi.urlVideo = videoUrl
                Return vi
            End If
            ' Takes the first run of 3 to 10 digits anywhere in the URL.
            Dim id As String = Tools.regGet(url, "\d{3,10}")
            If id <> "" Then
                ' The random file name, with its dot removed, fills the .swf name. Only the final
                ' address in ResponseUri is parsed, not the response body.
                Dim urlswf = String.Format("http://www.metacafe.com/fplayer/{0}/{1}.swf", id, IO.Path.GetRandomFileName().Replace(".", ""))
                Dim res = EasyHttp.GetWebResponse(urlswf)
                If res IsNot Nothing Then
                    Dim rtn = Tools.UrlDecode(res.ResponseUri.ToString())
                    res.Close()
                    If rtn <> "" Then
                        videoUrl = Tools.getUrl(Tools.regGet(rtn, """mediaURL"":""http.*?""").Replace("\", "").Trim())
                        Dim titleTmp = Tools.RemoveInvalidChars(Tools.regGet(rtn, "title=.*?&").Replace("title=", "").Replace("&", "").Trim())
                        ' Replaces any title found earlier, unless the new one is empty.
                        If titleTmp <> "" Then vi.Title = titleTmp
                    End If
                End If
            End If
            If videoUrl = "" Then
                vi.errInfo = ErrorMsg

            Else
                vi.urlVideo = videoUrl
                Return vi
            End If
        Catch ex As Exception
            vi.errInfo = "Exception:" + ex.Message
            Return vi
        End Try
        ' Reached only when every tier fails, with errInfo already set to ErrorMsg.
        Return vi
    End Function

End Module
