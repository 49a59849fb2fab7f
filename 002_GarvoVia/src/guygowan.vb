''' <summary>
''' Builds a VideoInfo from one page fetch. The title is the page title joined by a dash to the text
''' of the cattopopen div, or to GetAutoNameFromTime when that div is empty.
''' </summary>
Module guygowan
    Public Function GetInfo(url As String) As VideoInfo
        Dim videoInfo As New VideoInfo
        Try
            Dim html As String = EasyHttp.Send(url)
            Dim title As String = Tools.getTitle(html)
            Dim descr As String = RemoveHtmlTags(regGet(html, "<div class=""cattopopen"">.*?</div>"))
            If descr = "" Then
                descr = GetAutoNameFromTime()
            End If
            If title <> "" Then
                videoInfo.Title = String.Format("{0}-{1}", title, descr)
            End If
            Dim UrlVideo As String = getUrl(regGet(html, "file[\s:\:]+""http.*?"""))
            If UrlVideo <> "" Then
                videoInfo.UrlVideo = UrlDecode(UrlVideo)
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
End Module
