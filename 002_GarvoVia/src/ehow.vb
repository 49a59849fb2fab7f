Module ehow
#Region "GetInfo"
    Public Function GetInfo(ByVal url As String) As VideoInfo
        Dim result As New VideoInfo
        Try
            If Not (url.StartsWith("http://")) Then
                url = "http://" & url
            End If

            Dim urlContents As String = EasyHttp.Send(url, "", EasyHttp.HTTPMethod.GET, "", Nothing, "", "", "application/x-www-form-urlencoded")
            If urlContents = "" Then
                result.errInfo = ErrorMsg
                Return result
            End If
            If urlContents.StartsWith("Exception") Then
                result.errInfo = urlContents
                Return result
            End If

            ' This flv address is used both as the video and as the key for finding the thumbnail.
            Dim flv As String = Tools.regGet(urlContents, "http.*flv", True)
            If from = FromType.Download Then
                Dim titleName As String = Tools.getTitle(urlContents)
                If titleName <> "" Then
                    result.Title = titleName
                End If
                If ShowImage Then
                    Dim imgUrl As String = ""
                    If flv <> "" Then
                        ' The thumbnail is found by file name. For example, ".../clip01.flv" gives
                        ' "clip01", which is then searched as http.*clip01.*jpg. The name goes
                        ' into the pattern unescaped, so any "." in it matches any character.
                        Dim name As String = flv.Substring(flv.LastIndexOf("/") + 1).Trim
                        ' If no dot follows the last "/", LastIndexOf returns -1, Substring
                        ' throws, and the outer Catch reports it.
                        name = name.Substring(0, name.LastIndexOf(".")).Trim
                        imgUrl = Tools.regGet(urlContents, "http.*" & name & ".*jpg", True)
                    End If
                    If imgUrl <> "" Then
                        result.urlImage = imgUrl
                        result.Image = Tools.GetImage(imgUrl)
                    End If
                End If
            End If


            If flv <> "" Then
                result.urlVideo = flv
                Return result
            Else
                result.errInfo = ErrorMsg
                Return result
            End If
        Catch ex As Exception
            result.errInfo = "Exception:" & ex.Message
        End Try
        Return result
    End Function
#End Region
End Module
