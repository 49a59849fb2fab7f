''' <summary>
''' Follows three fetches to an MP4 address. The first fetch is the page, whose protocol-relative
''' src starting with //video is prefixed with http:. That player page gives the playlist XML
''' address, and the XML's first mp4 address becomes urlVideo. The page title is set first, so it
''' remains even when errInfo becomes Func.ErrorMsg. An empty XML address is logged and still sent.
''' </summary>
Class Daturaonline

    Shared Function GetInfo(ByVal url As String) As VideoInfo
        Dim vi As New VideoInfo
        Try
            Dim html As String = EasyHttp.Send(url)
            If html = "" Then
                vi.errInfo = Func.ErrorMsg
                Return vi
            End If
            If html.StartsWith("Exception") Then
                vi.errInfo = html
                Return vi
            End If


            Dim tit As String = Tools.getTitle(html)
            If tit <> "" Then vi.Title = tit
            Dim vUrl As String = ""

            Dim movieUrl As String = Tools.regGet(html, "src='//video.*?'", True).Replace("src=", "").Replace("'", "").Trim
            If movieUrl <> "" Then movieUrl = "http:" & movieUrl
            Dim movieHTML As String = EasyHttp.Send(movieUrl)

            Dim xmlUrl As String = Tools.getUrl(Tools.regGet(movieHTML, "playlist:.*""http.*xml.*?""", True))
            If xmlUrl = "" Then vi.addLogs("the xml url is null")
            Dim xmlHTML As String = EasyHttp.Send(xmlUrl)

            vUrl = Tools.getUrl(Tools.regGet(xmlHTML, "http.*mp4.*", True))
            If vUrl <> "" Then
                vi.urlVideo = vUrl.Trim
                Return vi
            End If
            vi.errInfo = Func.ErrorMsg
            Return vi
        Catch ex As Exception
            vi.errInfo = "Excepion:" & ex.Message
            Return vi
        End Try
    End Function

End Class
