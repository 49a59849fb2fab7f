''' <summary>
''' Downloads the page and takes its title from the HTML. The first single-quoted file player
''' setting gives the video address. Failures go into errInfo of the returned VideoInfo rather than
''' being thrown.
''' </summary>
Module webinarwithjohn

    Public Function getInfo(ByVal url As String) As VideoInfo
        Dim vInfo As New VideoInfo
        Try
            Dim content As String = EasyHttp.Send(url)
            ' An empty reply and a reply starting with "Exception" both count as a failed
            ' download.
            If content = "" Then
                vInfo.errInfo = Func.ErrorMsg
                Return vInfo
            End If
            If content.StartsWith("Exception") Then
                vInfo.errInfo = content
                Return vInfo
            End If
            Dim title As String = Tools.getTitle(content)
            If title <> "" Then vInfo.Title = title

            ' This matches a single-quoted player setting such as file: '...' or file '...'. The
            ' value is URL-decoded before it is returned.
            Dim videoUrl As String = Tools.getUrl(Tools.regGet(content, "file[\s\:]+'.*?'", True))
            If videoUrl <> "" Then
                vInfo.urlVideo = Tools.UrlDecode(videoUrl)
                Return vInfo
            End If
            ' This is reached when the page has no matching file setting.
            vInfo.errInfo = Func.ErrorMsg
            Return vInfo
        Catch ex As Exception
            vInfo.errInfo = "Excepion:" & ex.Message
            Return vInfo
        End Try
    End Function

End Module
