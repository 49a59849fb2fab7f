''' <summary>
''' Pulls two numeric IDs, the player_gen_cmedia and cfilm query values, out of the page URL and
''' uses them to build a request to the site's data service. The response is then scraped for quoted
''' attribute values. The video comes from the best of three quality paths, falling back in a fixed
''' order, and the chosen path is URL-decoded.
''' </summary>
Public Class allocine_fr
    Public Shared Function getInfo(url As String) As VideoInfo
        Dim vInfo As VideoInfo = New VideoInfo()
        Try
            Dim id_1 As String = Tools.regGet(url, "player_gen_cmedia=\d+")
            Dim id_2 As String = Tools.regGet(url, "cfilm=\d+")
            id_1 = Tools.regGet(id_1, "\d+")
            id_2 = Tools.regGet(id_2, "\d+")

            ' If either ID is missing, a VideoInfo carrying only errInfo is returned.
            If id_1 = "" Or id_2 = "" Then
                vInfo.errInfo = ErrorMsg
                Return vInfo
            End If
            Dim video_url As String = String.Format("http://www.allocine.fr/ws/AcVisiondata.ashx?media={0}&ref={1}&typeref=film", id_1, id_2)
            Dim content As String = EasyHttp.Send(video_url)
            Dim title As String = Tools.RemoveInvalidChars(Tools.copyBetween(content, "refTitle=""", """"))
            ' Each copyBetween call takes the text between an attribute name with its opening
            ' quote and the next quote. The ld_path, md_path and hd_path values land in url_sd,
            ' url_hd and url_fhd respectively.
            Dim img1 As String = Tools.copyBetween(content, "thumb=""", """"), url_sd As String = Tools.copyBetween(content, "ld_path=""", """"), url_hd As String = Tools.copyBetween(content, "md_path=""", """"), url_fhd As String = Tools.copyBetween(content, "hd_path=""", """")
            ' The fallback order is hd_path, then md_path, then ld_path. Example: an empty hd_path
            ' and a set md_path pick md_path.
            Dim video1 As String = url_fhd
            If video1 = "" Then
                video1 = url_hd
            End If
            If video1 = "" Then
                video1 = url_sd
            End If

            If GarvoVia.ShowImage Then
                If img1 <> "" Then
                    vInfo.urlImage = img1
                    vInfo.Image = Tools.GetImage(img1)
                End If
            End If

            If title <> "" Then
                vInfo.Title = title
            End If

            ' When all three paths are empty, ErrorMsg is returned, though the title and image may
            ' already be filled in.
            If video1 <> "" Then
                vInfo.urlVideo = Tools.UrlDecode(video1)
                Return vInfo
            Else
                vInfo.errInfo = ErrorMsg
                Return vInfo
            End If
        Catch err As Exception
            vInfo.errInfo = "Excepion:" & err.Message
            Return vInfo
        End Try
    End Function
End Class
