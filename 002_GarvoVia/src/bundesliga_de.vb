' Removes a fixed path fragment from the URL, fetches that page and takes the title from its title
' div. It then cuts the flv file path out of a URL-encoded make_playlist.php parameter. That path
' is appended to a fixed media host and URL-decoded to form the video URL.
Imports System.Web
Imports System.IO.Stream
Imports System.Web.HttpUtility

Public Class bundesliga_de
    Public Shared Function getInfo(url As String) As VideoInfo
        Dim vInfo As VideoInfo = New VideoInfo()
        Try
            Dim url_base As String = url.Replace("/?f=/de/bundesliga-tv", ""), str_page As String = EasyHttp.Send(url_base)
            Dim title As String = Tools.RemoveInvalidChars(Tools.copyBetween(str_page, "<div class=""title"">", "</div>"))

            ' The path sits between the encoded "flv=" and "&img" markers, so it may still contain
            ' escapes, which the later UrlDecode resolves.
            Dim video_uri As String = Tools.copyBetween(str_page, "make_playlist.php%3Fflv%3D", "%26img")

            ' With no path, the result comes back with neither a URL nor errInfo set.
            If video_uri = "" Then
                Return vInfo
            Else
                Dim video_url As String = String.Format("http://btd-flv-lbwww-01.odmedia.net/bundesliga/{0}", video_uri)
                If title <> "" Then
                    vInfo.Title = title
                End If

                If video_url <> "" Then
                    vInfo.urlVideo = Tools.UrlDecode(video_url)
                    Return vInfo
                Else
                    vInfo.errInfo = ErrorMsg
                    Return vInfo
                End If
            End If
        Catch err As Exception
            vInfo.errInfo = "Excepion:" & err.Message
            Return vInfo
        End Try
    End Function
End Class
