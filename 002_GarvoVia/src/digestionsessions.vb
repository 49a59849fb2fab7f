''' <summary>
''' Reads one page and takes the player's file and image fields as the video and thumbnail
''' addresses, URL-decoding the video address. An empty or exception-text reply yields no match, so
''' errInfo becomes Func.ErrorMsg. Title and image are set only when Func.from is Download.
''' </summary>
Public Class digestionsessions

    Shared Function GetInfo(ByVal url As String) As VideoInfo
        Dim vi As New VideoInfo
        Try
            Dim html As String = EasyHttp.Send(url)
            Dim title As String = Tools.getTitle(html)
            Dim urlVideo As String = Tools.getUrl(Tools.regGet(html, "file[\s\:]+""http.*?""", True))
            Dim urlImg As String = Tools.getUrl(Tools.regGet(html, "image[\s\:]+""http.*?""", True))

            If Func.from = FromType.Download Then
                If GarvoVia.ShowImage Then
                    If urlImg <> "" Then
                        vi.urlImage = urlImg
                        vi.Image = Tools.GetImage(urlImg)
                    End If
                End If
                If title <> "" Then vi.Title = title
            End If

            If urlVideo <> "" Then
                vi.urlVideo = Tools.UrlDecode(urlVideo)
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
