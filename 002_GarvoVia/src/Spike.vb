' Builds a VideoInfo from two fetches. In download mode the page itself supplies the title and the
' og:image thumbnail, and a mediagen XML request then supplies the video address from its src
' elements. Early returns carry either ErrorMsg or the reply text beginning with "Exception", and
' exceptions end up in errInfo.
Imports System.Text.RegularExpressions
Module Spike

    Public Function getInfo(url As String) As VideoInfo
        Dim info As New VideoInfo
        Try
            Dim html As String = EasyHttp.Send(url)

            If html = "" Then
                info.errInfo = ErrorMsg
                Return info
            End If
            If html.StartsWith("Exception") Then
                info.errInfo = html
                Return info
            End If
            If from = FromType.Download Then
                Dim title As String = Tools.getTitle(html)
                If title <> "" Then info.Title = title
                ' The og:image value is HTML-escaped, so &amp; is turned back into & before the
                ' url is pulled out.
                Dim imgUrl As String = Tools.getUrl(Tools.regGet(html, "og:image.*", True).Replace("&amp;", "&"))
                If imgUrl <> "" Then
                    info.urlImage = imgUrl
                    info.Image = Tools.GetImage(imgUrl)
                End If
            End If

            Dim vid As String = ""
            Dim configUrl As String = "http://www.spike.com/ui/xml/mediaplayer/mediagen.groovy?videoId=" & vid
            Dim Xml As String = EasyHttp.Send(configUrl)
            ' Only the Exception prefix is checked here; an empty reply yields no src match and
            ' ends with ErrorMsg.
            If Xml.StartsWith("Exception") Then
                info.errInfo = Xml
                Return info
            End If
            Dim pattern As String = "<src>.*</src>"

            Dim urlVideo = ""
            ' Each match overwrites urlVideo, so the last src element in the XML wins, with its
            ' tags and surrounding spaces removed.
            For Each match As Match In Regex.Matches(Xml, pattern)
                urlVideo = match.Value.Trim.Replace("<src>", "").Replace("</src>", "").Trim
            Next
            If urlVideo <> "" Then
                info.urlVideo = urlVideo
                Return info
            End If

            info.errInfo = ErrorMsg
            Return info
        Catch ex As Exception
            info.errInfo = "Excepion:" & ex.Message
            Return info
        End Try

    End Function
End Module
