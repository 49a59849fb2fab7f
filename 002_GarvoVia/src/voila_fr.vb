''' <summary>
''' Builds a VideoInfo from a single page fetch. The title and og:image address are read from the
''' page, and the video_sig value is placed into a fixed stream request address, which is
''' URL-decoded and stored as the video address.
''' </summary>
Public Class voila_fr

    Public Shared Function getInfo(ByVal url As String) As VideoInfo
        Dim vInfo As New VideoInfo
        Try
            Dim result As String = EasyHttp.Send(url)
            Dim title As String = Tools.getTitle(result)
            ' copyBetween keeps the text between the content=" prefix and the next quote.
            Dim urlImage As String = Tools.copyBetween(result, "property=""og:image"" content=""", """")

            ' The greedy match runs to the last quote on the line, and copyBetween then keeps the
            ' text between its first two quotes. For example, video_sig = "abc" gives abc.
            Dim sig As String = Tools.copyBetween(Tools.regGet(result, "video_sig.*""", True), """", """")
            Dim urlVideo As String = String.Format("http://api.kewego.com//video/getStream/?format=normal&sig={0}&appToken=YOUR_APP_TOKEN", sig)
            If GarvoVia.ShowImage Then
                If urlImage <> "" Then
                    vInfo.urlImage = urlImage
                    vInfo.Image = Tools.GetImage(urlImage)
                End If
            End If
            If title <> "" Then vInfo.Title = title
            If urlVideo <> "" Then
                vInfo.urlVideo = Tools.UrlDecode(urlVideo)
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
