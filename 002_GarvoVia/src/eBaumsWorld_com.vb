Public Class ebaumsworld_com
#Region "GetInfo"
    Public Shared Function getInfo(ByVal url As String) As VideoInfo
        Dim result As New VideoInfo
        Try
            ' The first run of 5 to 10 digits in the address is used as the id. Without one, an
            ' empty VideoInfo is returned with no errInfo.
            Dim urlid As String = Tools.regGet(url, "\d{5,10}", True)
            If urlid = "" Then
                Return result
            End If
            Dim videodetail As String = String.Format("http://www.ebaumsworld.com/video/player/{0}?env=id2", urlid)
            Dim videoContent As String = EasyHttp.Send(videodetail, "", EasyHttp.HTTPMethod.GET, "", Nothing, "", "", "application/x-www-form-urlencoded")
            Dim videoTitle As String = Tools.getTitle(videoContent)
            Dim urlImage As String = Tools.copyBetween(videoContent, "<image>", "</image>")
            Dim urlVideo As String = Tools.copyBetween(videoContent, "<file>", "</file>")

            If ShowImage Then
                If urlImage <> "" Then
                    result.urlImage = urlImage
                    result.Image = Tools.GetImage(urlImage)
                End If
            End If

            'Youtube
            Dim uri As System.Uri
            ' A file hosted on youtube.com is handed to YouTube.GetInfo, and that result is
            ' returned as it is, leaving out the image already fetched here. If New Uri throws on
            ' an empty or malformed address, the error is ignored and the file address is used
            ' directly.
            Try
                uri = New System.Uri(urlVideo)
                If uri.Host.Contains("youtube.com") Then
                    Return YouTube.GetInfo(urlVideo)
                End If
            Catch ex As Exception

            End Try

            If videoTitle <> "" Then
                result.Title = videoTitle
            End If
            If urlVideo <> "" Then
                result.urlVideo = Tools.UrlDecode(urlVideo)
                Return result
            Else
                result.errInfo = ErrorMsg
                Return result
            End If
        Catch ex As Exception
            result.errInfo = "Excepion:" & ex.Message
        End Try
        Return result
    End Function
#End Region
End Class
