''' <summary>
''' Resolves a video page into a VideoInfo in two requests. The page gives the title, the optional
''' image and a short address whose last segment is the public id. The id is then used to fetch a
''' media description, and the file address is pulled from that. Any failure is reported through
''' errInfo rather than thrown.
''' </summary>
Module WatTV

    Public Function GetInfo(ByVal url As String) As VideoInfo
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
            Dim title As String = Tools.getTitle(content)
            If title <> "" Then vInfo.Title = title

            If GarvoVia.ShowImage Then
                Dim image As String = Tools.getUrl(Tools.regGet(content, "image_src.*jpg.*", True))
                If image <> "" Then
                    vInfo.urlImage = image
                    vInfo.Image = Tools.GetImage(image)
                End If
            End If

            ' The greedy pattern runs to the last quote on the matching line, and the quotes are
            ' then removed.
            Dim URL_VIDEO As String = Tools.regGet(content, "shorturl.*""", True).Replace("""", "")
            Dim public_id As String = ""
            If URL_VIDEO <> "" Then
                ' The text after the last "/" is the id, so ".../v/abc12" gives "abc12".
                public_id = URL_VIDEO.Substring(URL_VIDEO.LastIndexOf("/") + 1)
            Else
                vInfo.errInfo = Func.ErrorMsg
                Return vInfo
            End If

            Dim urlMedia As String = "http://www.wat.tv/interface/contentv3/" & public_id
            content = EasyHttp.Send(urlMedia)
            ' Backslashes are removed first, so that escaped slashes such as "\/" become plain "/"
            ' before Tools.getUrl reads the address.
            Dim urlVideo = Tools.getUrl(Tools.regGet(content, "files.*id.*flv", True).Replace("\", ""))

            If urlVideo <> "" Then
                vInfo.urlVideo = urlVideo
                Return vInfo
            End If
            vInfo.errInfo = Func.ErrorMsg
            Return vInfo
        Catch ex As Exception
            vInfo.errInfo = "Excepion:" & ex.Message
            Return vInfo
        End Try

    End Function

End Module
