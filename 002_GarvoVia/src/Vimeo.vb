' Looks up a video page and returns a VideoInfo with its title, optional thumbnail and the best
' playable address. The page HTML supplies a fallback title and the player configuration address.
' That configuration JSON then supplies the preferred title, the thumbnail and the per-quality
' file list, which is sorted into a VideoInfo.Vimeo. If no address comes out of the JSON, a regex
' pass over the last fetched text tries again. Errors never escape: each failure is written to
' errInfo, and the partly filled VideoInfo is returned.
Imports Newtonsoft.Json.Linq
Friend Class Vimeo

    Public Shared Function getInfo(ByVal url As String) As VideoInfo
        Dim vInfo As New VideoInfo
        Try
            Dim content As String = EasyHttp.Send(url)
            If content = "" Then
                vInfo.errInfo = Func.ErrorMsg
                Return vInfo
            End If
            If content.StartsWith("Exception") Then
                vInfo.errInfo = content
                Return vInfo
            End If
            ' This page title is only kept if the configuration JSON below gives no title of its
            ' own.
            Dim title As String = Tools.RemoveInvalidChars(Tools.getTitle(content)).Replace("on Vimeo", "").Trim
            If title <> "" Then vInfo.Title = title

            Dim urlImage As String = ""
            Dim urlVideo As String = ""
            Dim urls As New VideoInfo.Vimeo

            Dim vimeo_id As String = Tools.regGet(url, "\d{5,10}", True)
            ' The outer match takes the whole data-config-url attribute, and the inner match keeps
            ' its quoted value. The quotes are then stripped, so an empty result means the page
            ' has no configuration address.
            Dim configUrl As String = Tools.regGet(Tools.regGet(content, "data-config-url=""http.*?""", True), """.*?""", True).Replace("""", "").Trim
            If configUrl <> "" Then
                ' The attribute is HTML-escaped, so the query keeps "&amp;" until it is turned
                ' back into "&" here.
                configUrl = configUrl.Replace("&amp;", "&")
                ' content is replaced here by the configuration response. The regex fallback at
                ' the end therefore scans this JSON text rather than the page, unless no
                ' configuration address was found.
                content = EasyHttp.Send(configUrl)
                If (content <> "") AndAlso (Not content.StartsWith("Exception")) Then
                    Dim json As JObject = JObject.Parse(content)
                    Try
                        ' A missing "video" or "title" key throws and is ignored, so the page
                        ' title from above stays in place.
                        title = Tools.RemoveInvalidChars(json("video")("title").ToString)
                    Catch ex As Exception
                    End Try
                    Try
                        ' The last entry of the thumbs object is converted to text and handed to
                        ' Tools.getUrl to pull out an image address.
                        urlImage = Tools.getUrl(json("video")("thumbs").Last.ToString())
                    Catch ex As Exception
                    End Try
                    If GarvoVia.ShowImage Then
                        If urlImage <> "" Then
                            vInfo.urlImage = urlImage
                            vInfo.Image = Tools.GetImage(urlImage)
                        End If
                    End If
                    If title <> "" Then vInfo.Title = title
                    Try
                        ' Declared as Object, so Count and the For Each work through late binding
                        ' on the JSON array. A missing key along the path throws, and the empty
                        ' Catch leaves urls unfilled.
                        Dim videos As Object = json("request")("files")("progressive")
                        If (Not videos Is Nothing) AndAlso (videos.Count > 0) Then
                            ' 360p always overwrites urlMobile, while 270p only fills it when it
                            ' is still empty. Likewise 1080p always overwrites urlHD, while 720p
                            ' only fills it when empty. For example, the entries 270p, 720p,
                            ' 1080p, 360p end with urlMobile set to the 360p file and urlHD set to
                            ' the 1080p file. urlSD is never set on this path.
                            For Each video As JObject In videos
                                Dim quality As String = video("quality").ToString
                                If quality = "360p" Then urls.urlMobile = video("url").ToString
                                If quality = "270p" Then
                                    If String.IsNullOrEmpty(urls.urlMobile) Then urls.urlMobile = video("url").ToString
                                End If
                                If quality = "720p" Then
                                    If String.IsNullOrEmpty(urls.urlHD) Then urls.urlHD = video("url").ToString
                                End If
                                If quality = "1080p" Then urls.urlHD = video("url").ToString
                            Next
                        End If
                    Catch ex As Exception
                    End Try
                    urlVideo = urls.urlHD
                    If urlVideo = "" Then urlVideo = urls.urlSD
                    If urlVideo = "" Then urlVideo = urls.urlMobile
                Else
                    ' If the fallback below also finds no address, this message is replaced by
                    ' Func.ErrorMsg.
                    vInfo.errInfo = Func.ErrorMsg & vbCrLf & content
                End If
            End If
            If String.IsNullOrEmpty(urlVideo) Then
                Dim re As String = """progressive"":\[.*?\]"
                Dim str As String = Tools.regGet(content, re, True)
                ' Each non-greedy "{...}" match is one file entry. A later entry of the same
                ' quality overwrites an earlier one. Because of the ElseIf order, an entry
                ' mentioning both "720p" and "480p" counts as HD.
                Dim items As ArrayList = Tools.regGetAll(str, "{.*?}")
                If (Not items Is Nothing) AndAlso (items.Count > 0) Then
                    For Each item As String In items
                        Dim tmpUrl = Tools.getUrl(Tools.regGet(item, """url"":""http.*?""", True))
                        If item.Contains("720p") Then
                            urls.urlHD = tmpUrl
                        ElseIf item.Contains("480p") Then
                            urls.urlSD = tmpUrl
                        ElseIf item.Contains("270p") Then
                            urls.urlMobile = tmpUrl
                        End If
                    Next
                End If

                urlVideo = urls.urlHD
                If urlVideo = "" Then urlVideo = urls.urlSD
                If urlVideo = "" Then urlVideo = urls.urlMobile
            End If

            If urlVideo <> "" Then
                vInfo.urlVideo = urlVideo
                ' The full set of quality addresses is attached only when a playable address was
                ' found.
                vInfo.VimeoVideoUrls = urls
            Else
                vInfo.errInfo = Func.ErrorMsg
            End If
            Return vInfo
        Catch ex As Exception
            vInfo.errInfo = "Exception:" & ex.Message
            Return vInfo
        End Try
    End Function
End Class
