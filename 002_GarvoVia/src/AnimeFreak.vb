' Resolves an anime episode page to a playable video address by finding a known host's embedded
' player in the page and then asking that host for the stream. getInfo downloads and URL-decodes
' the page, fills the title and optional thumbnail, and tries a fixed list of embed patterns in
' order. It cleans the first match and passes it to get_url, which picks the extraction method by
' host name. get_url can fetch the embed page, call a player API, read a playlist, or hand off to
' the Dailymotion or YouTube readers. Any empty result becomes Func.ErrorMsg in the returned
' VideoInfo.
Imports System.Web

Public Class animefreak

    ''' <summary>
    ''' Always returns a VideoInfo and never throws. On failure only errInfo is set. On success
    ''' urlVideo holds the trimmed address, and Title and possibly the image are also filled.
    ''' </summary>
    Public Shared Function getInfo(url As String, Optional image_url As String = "", Optional title As String = "") As VideoInfo
        Dim vi As New VideoInfo
        Try

            ' The whole page is URL-decoded before any search, so every pattern below runs against
            ' decoded text.
            Dim str As String = Tools.UrlDecode(EasyHttp.Send(url, "", EasyHttp.HTTPMethod.GET, "", Nothing, "", "", "application/x-www-form-urlencoded"))
            ' An empty response counts as a generic failure. A response beginning with "Exception"
            ' is passed through unchanged as the error text.
            If str = "" Then
                vi.errInfo = Func.ErrorMsg
                Return vi
            End If
            If str.StartsWith("Exception") Then
                vi.errInfo = str
                Return vi
            End If


            ' A caller-supplied title takes precedence over the page's own title.
            If title = "" Then
                title = Tools.getTitle(str)
            End If
            vi.Title = title

            ' The thumbnail comes only from the image_url argument and is never scraped from the
            ' page.
            If GarvoVia.ShowImage Then
                If image_url <> "" Then
                    vi.urlImage = image_url
                    vi.Image = Tools.GetImage(image_url)
                End If
            End If


            Dim urltmp As String
            urltmp = ""
            ' The first pattern that matches wins and later ones are skipped, so order sets
            ' priority. For example, a page embedding both a Dailymotion player and a later-listed
            ' host resolves through Dailymotion.
            If urltmp = "" Then
                urltmp = Tools.regGet(str, "http://upload2.com.*?""", True)
            End If

            If urltmp = "" Then
                urltmp = Tools.regGet(str, "http://embed.videoweed.(es|com)+/embed.php[\s\S]+?(""|')", True)
            End If

            If urltmp = "" Then
                urltmp = Tools.regGet(str, "http://www.animeultima.tv/.*?""", True)
            End If

            If urltmp = "" Then
                urltmp = Tools.regGet(str, "http://auengine.com/embed.php.*?""", True)
            End If

            If urltmp = "" Then
                urltmp = Tools.regGet(str, "http://www.uploadc.com/.*?""", True)
            End If

            If urltmp = "" Then
                urltmp = Tools.regGet(str, "http://mp4upload.com/.*?""", True)
            End If

            If urltmp = "" Then
                urltmp = Tools.regGet(str, "http://www.dailymotion.com/.*?""", True)
            End If

            If urltmp = "" Then
                urltmp = Tools.regGet(str, "http://video.google.com/googleplayer.swf\?docid=-\w+", True)
            End If

            If urltmp = "" Then
                urltmp = Tools.regGet(str, "http://www.veoh.com/static/swf/webplayer.*?""", True)
            End If

            If urltmp = "" Then
                urltmp = Tools.regGet(str, "http://embed.novamov.com.*?'", True)
            End If

            If urltmp = "" Then
                ' This is the last fallback: an address made of four digit groups, ending at
                ' either kind of quote.
                urltmp = Tools.regGet(str, "http://\d+.\d+.\d+.\d+/.*?('|"")", True)
            End If

            ' Most patterns include their closing quote, which is stripped here, and HTML-escaped
            ' ampersands are restored. For example, ?v=1&amp;w=2" becomes ?v=1&w=2.
            urltmp = urltmp.Replace("""", "").Replace("'", "").Replace("&amp;", "&")
            ' When no pattern matched, urltmp is empty, get_url returns an empty string, and the
            ' generic error is reported.
            Dim urlVideo As String = get_url(urltmp)
            If urlVideo <> "" Then
                vi.urlVideo = urlVideo.Trim
                Return vi
            End If
            vi.errInfo = Func.ErrorMsg
            Return vi
        Catch ex As Exception
            ' Any failure in downloading, parsing or resolving ends up here as error text instead
            ' of propagating.
            vi.errInfo = "Excepion:" + ex.Message
            Return vi
        End Try
    End Function

    ''' <summary>
    ''' Maps an embed address to a direct video address. An empty result means the host is
    ''' unsupported or extraction failed.
    ''' </summary>
    Private Shared Function get_url(ByVal src_url As String) As String
        Dim videoUrl As String = ""
        Dim strHost As String
        Try

            ' An empty or malformed address makes the Uri constructor throw, which ends in the
            ' Catch with an empty result.
            Dim uu As New Uri(src_url)
            strHost = uu.DnsSafeHost


            Select Case strHost
                Case "upload2.com"
                    Dim strHtml As String = EasyHttp.Send(src_url, "", EasyHttp.HTTPMethod.GET, "", Nothing, "", "", "application/x-www-form-urlencoded")
                    videoUrl = Tools.copyBetween(strHtml, "video=", "&")
                    Exit Select

                ' This is a two-step lookup. The embed page supplies the file id and key from its
                ' flashvars, and the player API reply carries the stream after "url=", up to the
                ' next "&".
                Case "embed.videoweed.es", "embed.videoweed.com"
                    Dim strHtml1, strVar, strKey, strTmp As String
                    strHtml1 = EasyHttp.Send(src_url, "", EasyHttp.HTTPMethod.GET, "", Nothing, "", "", "application/x-www-form-urlencoded")
                    strVar = Tools.copyBetween(strHtml1, "flashvars.file=""", """")
                    strKey = Tools.copyBetween(strHtml1, "flashvars.filekey=""", """")

                    strTmp = String.Format("http://www.videoweed.es/api/player.api.php?codes=undefined&key={0}&user=undefined&pass=undefined&file={1}", strKey, strVar)
                    strHtml1 = EasyHttp.Send(strTmp, "", EasyHttp.HTTPMethod.GET, "", Nothing, "", "", "application/x-www-form-urlencoded")
                    videoUrl = Tools.copyBetween(strHtml1, "url=", "&")

                    Exit Select
                Case "www.uploadc.com"
                    Dim strHtml As String = EasyHttp.Send(src_url, "", EasyHttp.HTTPMethod.GET, "", Nothing, "", "", "application/x-www-form-urlencoded")
                    videoUrl = Tools.copyBetween(strHtml, "'file','", "'")
                    Exit Select

                ' Hosts listed with no body leave videoUrl empty, so the caller reports an error
                ' for them.
                Case "rd3.videos.sapo.pt"

                    Exit Select
                Case "www.videozer.com"

                    Exit Select
                ' The Dailymotion and YouTube cases return the other reader's urlVideo directly,
                ' bypassing the final Return.
                Case "www.dailymotion.com"
                    Dim video_info As New VideoInfo
                    video_info = Dailymotion.getInfo(src_url)
                    Return video_info.urlVideo

                Case "www.youtube.com"
                    Dim video_info As New VideoInfo

                    video_info = YouTube.GetInfo(src_url)
                    Return video_info.urlVideo
                Case "embed.novamov.com"

                    Dim strHtml1, strVar, strKey, strTmp As String
                    strHtml1 = EasyHttp.Send(src_url, "", EasyHttp.HTTPMethod.GET, "", Nothing, "", "", "application/x-www-form-urlencoded")
                    strVar = Tools.copyBetween(strHtml1, "flashvars.file=""", """")
                    strKey = Tools.copyBetween(strHtml1, "flashvars.filekey=""", """")

                    strTmp = String.Format("http://www.novamov.com/api/player.api.php?codes=undefined&key={0}&user=undefined&pass=undefined&file={1}", strKey, strVar)
                    strHtml1 = EasyHttp.Send(strTmp, "", EasyHttp.HTTPMethod.GET, "", Nothing, "", "", "application/x-www-form-urlencoded")
                    videoUrl = Tools.copyBetween(strHtml1, "url=", "&")

                    Exit Select

                ' The playlist block runs from "playlist" to the first "]". Within it, the line
                ' containing "url" and "token" holds the address between its first pair of single
                ' quotes, which is URL-decoded and returned. If no such line exists, the result
                ' stays empty.
                Case "www.animeultima.tv"
                    Dim strhtml, strTmp1, strTmp As String
                    strhtml = EasyHttp.Send(src_url, "", EasyHttp.HTTPMethod.GET, "", Nothing, "", "", "application/x-www-form-urlencoded")

                    strTmp = Tools.regGet(strhtml, "playlist[\S\s]+?]", True)
                    strTmp1 = Tools.regGet(strTmp, "url.*token.*", True)
                    If strTmp1 <> "" Then
                        strTmp1 = Tools.copyBetween(strTmp1, "'", "'").Trim
                        Return Tools.UrlDecode(strTmp1)
                    End If

                    Exit Select
                ' This case uses the same playlist reading as above, but selects the line
                ' containing "videos" instead of "token".
                Case "auengine.com", "www.auengine.com"
                    Dim strhtml, strTmp1, strTmp As String
                    strhtml = EasyHttp.Send(src_url, "", EasyHttp.HTTPMethod.GET, "", Nothing, "", "", "application/x-www-form-urlencoded")

                    strTmp = Tools.regGet(strhtml, "playlist[\S\s]+?]", True)
                    strTmp1 = Tools.regGet(strTmp, "url.*videos.*", True)
                    If strTmp1 <> "" Then
                        strTmp1 = Tools.copyBetween(strTmp1, "'", "'").Trim
                        Return Tools.UrlDecode(strTmp1)
                    End If

                    Exit Select
                Case "api.ning.com"

                    Exit Select
                Case "dc100.4shared.com"

                    Exit Select
                Case "www.videobb.com"

                    Exit Select
                Case "www.twitvid.com"

                    Exit Select
                ' An unrecognised host is assumed to serve the video itself, so the embed address
                ' is returned unchanged.
                Case Else
                    videoUrl = src_url
            End Select
        Catch ex As Exception

        End Try
        ' Exceptions are swallowed above, so this returns whatever videoUrl held when the error
        ' occurred, usually an empty string.
        Return (videoUrl)
    End Function

End Class
