''' <summary>
''' Builds the Bofunk file link from the name of the page's thumbnail image.
''' </summary>
Module Bofunk

    ''' <summary>
    ''' Every path returns a VideoInfo and none throws. On success urlVideo is set. Otherwise
    ''' errInfo holds the fetched error text, Func.ErrorMsg or the caught exception message, so
    ''' callers must check errInfo.
    ''' </summary>
    Function GetInfo(url As String) As VideoInfo
        Dim vi As New VideoInfo
        Try

            Dim str As String = EasyHttp.Send(url, "", EasyHttp.HTTPMethod.GET, "", Nothing, "", "", "application/x-www-form-urlencoded")
            ' An empty body means the request gave nothing usable, so the generic error message is
            ' reported.
            If str = "" Then
                vi.errInfo = Func.ErrorMsg
                Return vi
            End If
            ' A body starting with "Exception" is passed through unchanged as the error text.
            If str.StartsWith("Exception") Then
                vi.errInfo = str
                Return vi
            End If

            Dim video_urlTmp, filenameTmp As String
            filenameTmp = ""

            ' The file name is read here when previews are shown. Otherwise it is read from the
            ' thumbnail link below, so every caller can build the video address.
            If Func.from = FromType.Download Then

                Dim title As String = Tools.getTitle(str)
                If title <> "" Then
                    vi.Title = title
                End If

                If GarvoVia.ShowImage Then
                    ' Single quotes are stripped so that the link taken after the first "=" has no
                    ' quoting left around it.
                    Dim image_urlTmp As String = Tools.regGet(str, "thumb.*http.*jpg", True).Replace("'", "")
                    If image_urlTmp <> "" Then
                        image_urlTmp = image_urlTmp.Substring(image_urlTmp.IndexOf("=") + 1).Trim()
                        vi.urlImage = image_urlTmp
                        vi.Image = Tools.GetImage(image_urlTmp)
                        filenameTmp = image_urlTmp.Substring(image_urlTmp.LastIndexOf("/") + 1)
                        filenameTmp = System.IO.Path.GetFileNameWithoutExtension(filenameTmp)
                    End If
                End If
            End If

            ' This runs when not downloading, when previews are off, or when the preview match
            ' found nothing.
            If filenameTmp = "" Then
                Dim thumbTmp As String = Tools.regGet(str, "thumb.*http.*jpg", True).Replace("'", "")
                If thumbTmp <> "" Then
                    thumbTmp = thumbTmp.Substring(thumbTmp.IndexOf("=") + 1).Trim()
                    filenameTmp = System.IO.Path.GetFileNameWithoutExtension(thumbTmp.Substring(thumbTmp.LastIndexOf("/") + 1))
                End If
            End If

            video_urlTmp = ""
            If filenameTmp <> "" Then
                ' For example, the name "clip1" gives ".../media/flvs/clip1.flv".
                video_urlTmp = "http://media.bofunk.com/media/flvs/" + filenameTmp + ".flv"
            End If

            If video_urlTmp <> "" Then
                vi.urlVideo = video_urlTmp.Trim
                Return vi
            End If
            ' This is reached only when no thumbnail match yields a file name.
            vi.errInfo = Func.ErrorMsg
            Return vi
        Catch ex As Exception
            vi.errInfo = "Excepion:" + ex.Message
            Return vi
        End Try
    End Function


End Module
