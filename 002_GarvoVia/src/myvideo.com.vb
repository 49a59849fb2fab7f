''' <summary>
''' Downloads a video page with an HTTP GET, reads its title and the thumbnail link from the
''' image_src tag, and builds the video address from the thumbnail's URL by cutting it after its
''' number, dropping "thumbs/" and adding ".flv". Failures come back as a VideoInfo with errInfo set
''' rather than as an exception.
''' </summary>
Class Myvideo
    Public Shared Function getInfo(ByVal url As String) As VideoInfo
        Dim v_info As New VideoInfo

        Try
            Dim html As String = ""
            Dim title As String = ""

            Dim img_url As String = ""
            Dim video_url As String = ""
            html = EasyHttp.Send(url, "", EasyHttp.HTTPMethod.HTTP_GET, "")
            If html = "" Then
                v_info.errInfo = Func.ErrorMsg
                Return v_info
            End If
            ' A body starting with "Exception" is passed through unchanged as the error text.
            If html.StartsWith("Exception") Then
                v_info.errInfo = html
                Return v_info
            End If
            title = Tools.getTitle(html)
            If Not title = "" Then
                v_info.Title = title
            End If
            img_url = Tools.regGet(html, "rel='image_src'[\s]+href='http.*?'")

            img_url = Tools.getUrl(img_url)

            ' Both the thumbnail URL and the downloaded image are filled in only when ShowImage is
            ' on.
            If GarvoVia.ShowImage Then
                v_info.urlImage = img_url
                v_info.Image = Tools.GetImage(img_url)
            End If
            ' The greedy pattern ends right after the last run of five or more digits, so
            ' ".../thumbs/1234567.jpg" would give ".../thumbs/1234567".
            video_url = Tools.regGet(img_url, ".*\d{5,10}")

            If Not video_url = "" Then
                video_url = video_url.Replace("thumbs/", "").Trim

                v_info.urlVideo = video_url & ".flv"
                Return v_info
            End If

            ' Reached when the thumbnail URL has no such digit run.
            v_info.errInfo = Func.ErrorMsg
            Return v_info

        Catch ex As Exception
            v_info.errInfo = "Excepion:" & ex.Message
            Return v_info
        End Try
    End Function
End Class
