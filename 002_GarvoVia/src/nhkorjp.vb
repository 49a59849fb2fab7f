' Resolves an NHK archive player page to an RTMP address using the f, chapter and title values in
' its query string. The page is downloaded as Shift-JIS only for its title. An archive XML named
' by f is then fetched from beside the page, and the group whose id equals chapter supplies an
' rtmp base and a movie path. These are joined into urlVideo, with isrtmp set.
Imports GarvoVia.EasyHttp
Imports GarvoVia.Tools
Imports System.Net
Imports System.Text
Imports System.Web

Public Class nhkorjp

    Shared Function GetInfo(ByVal url As String) As VideoInfo
        Dim info As New VideoInfo
        Try
            Dim html As String
            Using wc As WebClient = New WebClient
                ' WebClient is used here instead of Send so that the page text can be decoded as
                ' Shift-JIS.
                wc.Encoding = Encoding.GetEncoding("shift-jis")
                html = wc.DownloadString(url)
            End Using
            If (html = "") Then
                info.errInfo = ErrorMsg
                Return info
            End If
            If (html.StartsWith("Exception")) Then
                info.errInfo = html
                Return info
            End If
            Dim title As String = getTitle(html)
            If (title <> "") Then info.Title = title

            Dim uri As Uri = New Uri(url)

            Dim Query As String = uri.Query

            Dim fStr As String = HttpUtility.ParseQueryString(Query).Get("f")
            Dim chapter As String = HttpUtility.ParseQueryString(Query).Get("chapter")
            ' A title given in the query replaces the one taken from the page.
            Dim title2 As String = RemoveInvalidChars(HttpUtility.UrlDecode(HttpUtility.ParseQueryString(Query).Get("title")))

            If Not String.IsNullOrEmpty(title2) Then
                info.Title = title2
            End If
            If Not String.IsNullOrEmpty(fStr) AndAlso Not String.IsNullOrEmpty(chapter) Then

                Dim archiveUrl As String = Utils.GetParentUriString(New Uri(url))
                archiveUrl += "archive/"
                'get the xml url
                Dim xmlUrl As String = archiveUrl + fStr
                Dim xmlHtml As String = Send(xmlUrl)
                ' If the XML fetch comes back empty, control falls through to the final Return,
                ' and info has neither urlVideo nor errInfo set.
                If Not String.IsNullOrEmpty(xmlHtml) Then
                    ' The group is located by exact id text, and only the text regGet returns from
                    ' that tag onward is searched for the rtmp and movie attributes.
                    Dim groupXml As String = regGet(xmlHtml, "<group id=""" + chapter + """.*", True)
                    Dim rtmpUrl = regGet(groupXml, "rtmp="".*?""", True).Replace("rtmp=", "").Replace("""", "").Trim
                    Dim movieUrl = regGet(groupXml, "movie="".*?""", True).Replace("movie=", "").Replace("""", "").Trim
                    Dim finalUrl = rtmpUrl & movieUrl
                    If (finalUrl <> "") Then
                        info.isrtmp = True
                        info.urlVideo = finalUrl
                        Return info
                    Else
                        info.errInfo = ErrorMsg
                        Return info
                    End If
                End If

            Else
                info.errInfo = "Error: the xml file or chapter id is empty"
                Return info
            End If

            Return info
        Catch ex As Exception
            info.errInfo = "Excepion:" & ex.Message
            Return info
        End Try
    End Function

End Class
