''' <summary>
''' Reads one page and returns its title and the first quoted http address that follows "file:",
''' passed through Tools.getUrl. An empty or failed fetch, or a page without such an address, is
''' reported through errInfo.
''' </summary>
Friend Class wellnessfamilysummit

    Public Shared Function GetInfo(ByVal url As String) As VideoInfo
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
            ' The repeated site name that the page puts at the end of its title is removed.
            Dim title As String = Tools.getTitle(content).Replace("- Wellness Family SummitWellness Family Summit", "").Trim
            If title <> "" Then vInfo.Title = title

            ' The non-greedy match stops at the first closing quote, so only the first "file:"
            ' entry on the page is used.
            Dim urlVideo As String = Tools.getUrl(Tools.regGet(content, "file: ""http.*?""", True))
            If urlVideo <> "" Then
                vInfo.urlVideo = urlVideo.Trim
                Return vInfo
            End If
            vInfo.errInfo = Func.ErrorMsg
            Return vInfo
        Catch ex As Exception
            vInfo.errInfo = "Excepion:" & ex.Message
            Return vInfo
        End Try
    End Function

End Class
