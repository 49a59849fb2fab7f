Module funnyordie
    ''' <summary>
    ''' Reads the title and an og:image thumbnail from the page, then collects every source src
    ''' address on the video host with regGetAll. The first address is used, and its extension
    ''' becomes ExtName. Unlike the other modules, the HTML goes straight to parsing without the
    ''' empty or "Exception" checks, and the title is set whatever the from mode is.
    ''' </summary>
    Public Function getInfo(ByVal url As String) As VideoInfo
        Dim v As New VideoInfo
        Try
            Dim html As String = EasyHttp.Send(url, "", EasyHttp.HTTPMethod.GET, "", Nothing, "", "", "application/x-www-form-urlencoded")
            Dim title As String = getTitle(html)
            If Not title = "" Then
                v.Title = RemoveInvalidChars(title)
            End If
            If ShowImage Then
                Dim imgUrl As String = getUrl(regGet(html, "property=""og:image"".*", True))
                If Not imgUrl = "" Then
                    v.urlImage = imgUrl
                    v.Image = GetImage(imgUrl)
                End If
            End If
            ' .*? is lazy, so each match stops at the first closing quote after the src value.
            Dim links As ArrayList = regGetAll(html, "source src=""http://vo.fod4.com/.*?""")
            If Not links Is Nothing AndAlso links.Count > 0 Then
                Dim videoUrl As String = getUrl(CStr(links(0)))
                ' E.g. .../clip.mp4 gives mp4, so ExtName follows the file actually served.
                v.ExtName = videoUrl.Substring(videoUrl.LastIndexOf(".") + 1).Trim
                v.urlVideo = videoUrl
                Return v
            Else
                v.errInfo = ErrorMsg
                Return v
            End If
        Catch ex As Exception
            v.errInfo = "Excepion:" & ex.Message
            Return v
        End Try
    End Function
End Module
