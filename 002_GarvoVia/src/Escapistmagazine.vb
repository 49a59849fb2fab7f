Module Escapistmagazine
#Region "GetInfo"
    Public Function GetInfo(ByVal url As String) As VideoInfo
        Dim result As New VideoInfo
        Try
            Dim urlContents As String = EasyHttp.Send(url, "", EasyHttp.HTTPMethod.GET, "", Nothing, "", "", "application/x-www-form-urlencoded")
            If urlContents = "" Then
                result.errInfo = ErrorMsg
                Return result
            End If
            If urlContents.StartsWith("Exception") Then
                result.errInfo = urlContents
                Return result
            End If

            'config_url
            Dim config_url As String = Tools.getUrl(Tools.regGet(urlContents, "\bconfig=http://.*/config/.*js?""", True))
            If config_url = "" Then
                result.errInfo = ErrorMsg
                Return result
            End If
            If from = FromType.Download Then
                Dim titleName As String = Tools.getTitle(urlContents)
                If titleName <> "" Then
                    result.Title = titleName
                End If
                ' Thumbnail errors are swallowed so they never block the video lookup.
                Try
                    If ShowImage Then
                        Dim imgUrl As String = Tools.getUrl(Tools.regGet(urlContents, "\bimage_src.*http.*jpg", True))
                        If imgUrl <> "" Then
                            result.urlImage = imgUrl
                            result.Image = Tools.GetImage(imgUrl)
                            ' If the thumbnail download gives Nothing, the site logo is loaded in
                            ' its place.
                            If result.Image Is Nothing Then result.Image = Tools.GetImage("http://cdn.themis-media.com/themes/escapistmagazine/default/images/logo.png")
                        End If
                    End If
                Catch ex As Exception
                End Try

            End If


            ' The video address is in the config reply, so a second request is made and the same
            ' empty and "Exception" checks are applied to it.
            urlContents = EasyHttp.Send(config_url, "", EasyHttp.HTTPMethod.GET, "", Nothing, "", "", "application/x-www-form-urlencoded")
            If urlContents = "" Then
                result.errInfo = ErrorMsg
                Return result
            End If
            If urlContents.StartsWith("Exception") Then
                result.errInfo = urlContents
                Return result
            End If

            '视频文件
            Dim video_url As String = Tools.regGet(urlContents, "[a-zA-Z]{3,}://[a-zA-Z0-9\.\-]+/*[a-zA-Z0-9/\\%_.-]*\?*[a-zA-Z0-9/\\%_.=&amp;]*\.(mp4|flv|wmv|avi|mov)", True)
            If video_url <> "" Then
                result.urlVideo = video_url.Trim
                ' ExtName is the text after the last dot; for example, ".../clip.mp4" gives "mp4".
                Dim myExtName As String = video_url.Substring(video_url.LastIndexOf(".") + 1).Trim
                result.ExtName = myExtName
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
End Module
