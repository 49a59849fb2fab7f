''' <summary>
''' Derives the BoreMe video link from the thumbnail path under the page's h1 heading.
''' </summary>
Module BoreMe

    Function GetInfo(url As String) As VideoInfo
        Dim vi As New VideoInfo
        Try
            Dim str As String = EasyHttp.Send(url, "", EasyHttp.HTTPMethod.GET, "", Nothing, "", "", "application/x-www-form-urlencoded")
            If str = "" Then
                vi.errInfo = Func.ErrorMsg
                Return vi
            End If
            If str.StartsWith("Exception") Then
                vi.errInfo = str
                Return vi
            End If

            ' Title and preview are filled only when downloading, while the video link below is
            ' built in every mode.
            If Func.from = FromType.Download Then
                Dim title As String = Tools.getTitle(str)
                If title <> "" Then
                    title = Tools.RemoveInvalidChars(title)
                    vi.Title = title
                End If

                If GarvoVia.ShowImage Then
                    Dim image_urlTmp As String = Tools.getUrl(Tools.regGet(str, "<h1>.*post_thumbs.*jpg", True))
                    If image_urlTmp <> "" Then
                        vi.urlImage = image_urlTmp
                        vi.Image = Tools.GetImage(image_urlTmp)
                    End If
                End If
            End If

            ' The heading match is run again here so the video link does not depend on the preview
            ' branch having run.
            Dim video_urlTmp As String = Tools.getUrl(Tools.regGet(str, "<h1>.*post_thumbs.*jpg", True))
            If video_urlTmp <> "" Then
                ' Replace changes every occurrence, so ".../post_thumbs/clip.jpg" becomes
                ' ".../post_flv/clip.flv". Any other "jpg" in the link changes as well.
                video_urlTmp = video_urlTmp.Replace("post_thumbs", "post_flv").Replace("jpg", "flv").Trim
                vi.urlVideo = video_urlTmp.Trim
                Return vi
            End If
            ' This is reached only when the heading pattern gives no link.
            vi.errInfo = Func.ErrorMsg
            Return vi
        Catch ex As Exception
            vi.errInfo = "Excepion:" + ex.Message
            Return vi
        End Try
    End Function

End Module
