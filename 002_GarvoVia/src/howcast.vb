''' <summary>
''' Fetches the page once and reads the values quoted after file: and image: as the video and
''' thumbnail links, passing each through getUrl. The thumbnail is read and fetched only when
''' ShowImage is set. The title is set unconditionally once the response checks pass, even if it is
''' empty.
''' </summary>
Class howcast

    ''' <summary>
    ''' Checks supplied URL and returns information about it
    ''' </summary>
    ''' <param name="url">Original URL</param>
    ''' <returns>VideoInfo</returns>
    Public Shared Function GetInfo(url As String) As VideoInfo
        Dim videoInfo As New VideoInfo
        Try
            Dim html As String = EasyHttp.Send(url)
            If html = "" Then
                videoInfo.errInfo = ErrorMsg
                Return videoInfo
            End If
            If html.StartsWith("Exception") Then
                videoInfo.errInfo = html
                Return videoInfo
            End If
            videoInfo.Title = getTitle(html)
            ' The lazy .*? stops at the first closing quote after file:. Without a match the
            ' result carries ErrorMsg.
            Dim UrlVideo As String = getUrl(regGet(html, "file:\s+"".*?"""))
            Dim urlImage As String
            If ShowImage Then
                urlImage = getUrl(regGet(html, "image:\s+"".*?"""))
                If urlImage <> "" Then
                    videoInfo.urlImage = urlImage
                    videoInfo.Image = Tools.GetImage(urlImage)
                End If
            End If

            If UrlVideo <> "" Then
                videoInfo.urlVideo = UrlVideo
                Return videoInfo
            Else
                videoInfo.errInfo = ErrorMsg
                Return videoInfo
            End If
        Catch ex As Exception
            videoInfo.errInfo = "Excepion:" & ex.Message
            Return videoInfo
        End Try
    End Function
End Class
