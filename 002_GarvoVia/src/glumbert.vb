''' <summary>
''' Asks the site's player endpoint for the id taken from the URL, and reads the flv address from
''' the response. Title and image are collected only for download requests, and the image only when
''' ShowImage is set. Empty or Exception-prefixed responses and thrown exceptions are reported
''' through errInfo.
''' </summary>
Module glumbert
    Function getInfo(ByVal url As String) As VideoInfo
        Dim info As New VideoInfo()

        Try
            ' The player id is everything after the last slash, so .../abc gives abc.
            Dim pid As String = url.Substring(url.LastIndexOf("/") + 1)
            Dim html As String = EasyHttp.Send("http://www.glumbert.com/system/player2/app/c.php?a=" & pid, "", EasyHttp.HTTPMethod.GET, "", Nothing, "", "", "application/x-www-form-urlencoded")

            If html = "" Then
                info.errInfo = ErrorMsg
                Return info
            End If
            If html.StartsWith("Exception") Then
                info.errInfo = html
                Return info
            End If

            ' Other request types skip title and image, so only the video address is extracted for
            ' them.
            If from = FromType.Download Then
                Dim title As String = getTitle(html)
                If Not title = "" Then
                    info.Title = title
                End If
                If ShowImage Then
                    Dim image_url As String = regGet(html, "http://.*.jpg", True)
                    If Not image_url = "" Then
                        info.urlImage = image_url
                        info.Image = Tools.GetImage(image_url)
                    End If
                End If
            End If

            'path=http://www.glumbert.com/upload/movies/000/260/count/000260.flv<er.mp4
            Dim video_url As String = regGet(html, "http.*flv<", True)
            ' The first match runs up to the last flv< on its line, and this second match drops
            ' the trailing <. In the example above, that leaves the address ending in 000260.flv.
            video_url = regGet(video_url, "http.*flv", True)

            If Not video_url = "" Then
                info.urlVideo = video_url
                Return info
            End If

            info.errInfo = ErrorMsg
            Return info
        Catch ex As Exception
            info.errInfo = "Excepion:" & ex.Message
            Return info
        End Try
    End Function

End Module
