Module DotSub
#Region "GetInfo"
    ''' <summary>
    ''' An empty reply, or a page with no mediaUri flv match, gives ErrorMsg; request failure text
    ''' is passed through unchanged.
    ''' </summary>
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
            ' Title and thumbnail are read only when from is FromType.Download; the video address
            ' is resolved in every case.
            If from = FromType.Download Then
                If ShowImage Then
                    Dim imgUrl As String = Tools.regGet(urlContents, "image_src.*""", True).Replace("""", "")
                    ' Keeps the text after the first "=" and prefixes the site host. If there is
                    ' no "=", IndexOf returns -1 and the whole match is kept.
                    If imgUrl <> "" Then
                        imgUrl = "http://dotsub.com" & imgUrl.Substring(imgUrl.IndexOf("=") + 1)
                        result.urlImage = imgUrl
                        result.Image = Tools.GetImage(imgUrl)
                    End If
                End If
                Dim titleName As String = Tools.RemoveInvalidChars(Tools.regGet(urlContents, "meta.*title.*content.*""", True)).Replace("""", "")
                titleName = titleName.Substring(titleName.LastIndexOf("=") + 1)
                If titleName <> "" Then
                    result.Title = titleName
                End If
            End If

            Dim flvUrl As String = Tools.regGet(urlContents, "mediaUri.*flv.*'", True).Replace("'", "")

            If flvUrl <> "" Then
                ' The text after the first "=" is prefixed with the host and then URL-decoded.
                flvUrl = "http://dotsub.com" & flvUrl.Substring(flvUrl.IndexOf("=") + 1).Trim
                result.urlVideo = Tools.UrlDecode(flvUrl)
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
