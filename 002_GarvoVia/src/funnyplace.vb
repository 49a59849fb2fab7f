''' <summary>
''' Resolves a video page, using the first http…flv match as the video address. In Download mode the
''' title comes from a name="title" meta content value. With ShowImage set, the thumbnail comes from
''' an image_src link. Both values are isolated by stripping quotes and cutting at an '='.
''' </summary>
Module funnyplace
    Public Function GetInfo(ByVal url As String) As VideoInfo
        Dim v As New VideoInfo
        Try
            Dim html As String = EasyHttp.Send(url, "", EasyHttp.HTTPMethod.GET, "", Nothing, "", "", "application/x-www-form-urlencoded")
            If html = "" Then
                v.errInfo = ErrorMsg
                Return v
            End If
            If html.StartsWith("Exception") Then
                v.errInfo = html
                Return v
            End If
            If from = FromType.Download Then
                ' E.g. name="title" content="My Clip" becomes name=title content=My Clip, and
                ' cutting after the last '=' leaves My Clip.
                Dim id As String = regGet(html, "name=""title.*content.*""", True).Replace("""", "")
                If Not id = "" Then
                    id = RemoveInvalidChars(id.Substring(id.LastIndexOf("=") + 1).Trim())
                    ' RemoveInvalidChars may leave nothing, in which case Title stays unset.
                    If Not id = "" Then v.Title = id
                End If
                If ShowImage Then
                    Dim imgUrl As String = regGet(html, "image_src.*http.*jpg", True).Replace("""", "")
                    If Not imgUrl = "" Then
                        imgUrl = imgUrl.Substring(imgUrl.IndexOf("=") + 1).Trim()
                        v.urlImage = imgUrl
                        v.Image = GetImage(imgUrl)
                    End If
                End If
            End If

            Dim videoUrl As String = ""
            videoUrl = regGet(html, "http.*flv", True)
            If Not videoUrl = "" Then
                v.urlVideo = videoUrl.Trim
                Return v
            Else
                v.errInfo = ErrorMsg
                Return v
            End If
        Catch ex As Exception
            v.errInfo = "Excepion:" & ex.Message
            Return v
        End Try
    End Function
End Module
