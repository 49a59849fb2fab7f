''' <summary>
''' Fetches a Metatube page and takes the video link from its flashvars.videoPath line. Any failure
''' returns a VideoInfo with errInfo set. In download mode, the title and the flashvars.imagePath
''' thumbnail are read from the same HTML before the link search, so they are kept even when no link
''' is found.
''' </summary>
Module Metatube
    Public Function getInfo(ByVal url As String) As VideoInfo
        Dim vi As New VideoInfo()
        Try
            Dim response = EasyHttp.Send(url)
            If response = "" Then
                vi.errInfo = ErrorMsg
                Return vi
            End If
            If response.StartsWith("Exception") Then
                vi.errInfo = response
                Return vi
            End If

            Dim title As String
            If Func.from = FromType.Download Then
                title = Tools.getTitle(response)
                If title <> "" Then
                    vi.Title = title
                End If

                If GarvoVia.ShowImage Then
                    Dim urlImage As String = Tools.getUrl(Tools.regGet(response, "flashvars.imagePath.*http.*", True))
                    If urlImage <> "" Then
                        vi.urlImage = urlImage
                        vi.Image = Tools.GetImage(urlImage)
                    End If
                End If


            End If
            ' The regex takes the rest of the videoPath line from "http" onward and hands it to
            ' Tools.getUrl. No match leaves videoUrl empty, which falls through to ErrorMsg.
            Dim videoUrl As String = Tools.getUrl(Tools.regGet(response, "flashvars.videoPath.*http.*", True))
            If videoUrl <> "" Then
                vi.urlVideo = videoUrl
                Return vi
            End If
            vi.errInfo = ErrorMsg
            Return vi
        Catch ex As Exception
            vi.errInfo = "Exception:" + ex.Message
            Return vi


        End Try
    End Function
End Module
