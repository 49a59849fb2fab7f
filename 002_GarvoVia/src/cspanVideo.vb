' Resolves a C-SPAN video page. The program id is scraped from the page, and the title and
' og:image come from the same HTML. The video address is taken from a JSON player API, with an XML
' service as fallback. If no id is found by any of three patterns, or neither source gives an
' address, the result ends with errInfo set.
Imports System.Web
Imports System.IO
Imports Newtonsoft.Json.Linq

Class cspanVideo

    Shared Function getInfo(url As String) As VideoInfo
        Dim info As New VideoInfo

        Try
            Dim html As String = EasyHttp.Send(url)

            If html = "" Then
                info.errInfo = ErrorMsg
                Return info
            ElseIf html.StartsWith("Exception") Then
                info.errInfo = html
                Return info
            End If

            ' The patterns are tried in order: progid=, then data-progid, then data-clipid. Each
            ' outer match is narrowed to its digits.
            Dim videoId As String = Tools.regGet(Tools.regGet(html, "progid=\d+"), "\d+")
            If videoId = "" Then
                videoId = Tools.regGet(Tools.regGet(html, "data-progid='\d+'"), "\d+")
            End If
            If videoId = "" Then
                videoId = Tools.regGet(Tools.regGet(html, "data-clipid='\d+'"), "\d+")
            End If
            If videoId = "" Then
                info.errInfo = "Invalid video URL, for example http://www.c-spanvideo.org/program/Wageandt"
                Return info
            End If

            Dim title As String = Tools.getTitle(html)
            If title <> "" Then info.Title = title

            Dim apiUrl As String = String.Format("http://c-spanvideo.org/videoLibrary/assets/player/ajax-player.php?os=android&html5=program&id={0}", videoId)

            Dim urlImage As String = ""
            Dim image As String = Tools.getUrl(Tools.regGet(html, """og:image"".*"))

            If ShowImage Then
                If image <> "" Then
                    info.urlImage = image
                    info.Image = Tools.GetImage(image)
                End If
            End If

            Dim urlVideo As String = ""
            ' Any failure in the API request, the parse, or the walk down
            ' video.files[0].path["#text"] is swallowed, so the XML fallback runs.
            Try
                Dim apiHtml As String = EasyHttp.Send(apiUrl)
                Dim joP As JObject = JObject.Parse(apiHtml)
                urlVideo = joP("video")("files").First()("path")("#text").ToString()
            Catch ex As Exception
            End Try

            If urlVideo = "" Then
                Dim xmlUrl As String = String.Format("http://www.c-span.org//common/services/flashXml.php?programid={0}", videoId)
                Dim xmlHtml As String = EasyHttp.Send(xmlUrl).Trim()
                If xmlHtml <> "" Then
                    ' Takes the first mp4:...mp4 span and drops the mp4: prefix, so
                    ' mp4:dir/clip.mp4 gives dir/clip.mp4.
                    urlVideo = Tools.regGet(xmlHtml, "mp4:.*?mp4").Replace("mp4:", "")
                End If
            End If

            If urlVideo <> "" Then
                ' HTML-escaped ampersands in the address are turned back into plain & before it is
                ' stored.
                info.urlVideo = urlVideo.Replace("&amp;", "&")
                Return info
            End If

            info.errInfo = ErrorMsg
            Return info
        Catch ex As Exception
            info.errInfo = "Excepion:" & ex.Message
            Return info
        End Try
    End Function

End Class
