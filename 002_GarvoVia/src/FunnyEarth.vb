''' <summary>
''' Resolves a video page, using the first http…flv match as the video address. In Download mode the
''' title comes from the URL's last segment with its extension removed. With ShowImage set, the
''' thumbnail is found by locating "videothumbnail" followed by an http…jpg address, and that match
''' is then trimmed to the address alone.
''' </summary>
Module FunnyEarth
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
                Dim name As String = url.Substring(url.LastIndexOf("/") + 1)
                If Not name = "" Then
                    ' Cuts at the last dot, so clip.v2.html becomes clip.v2; a segment with no dot
                    ' is kept whole, and an empty segment (URL ending in "/") leaves Title unset.
                    If name.Contains(".") Then name = name.Substring(0, name.LastIndexOf("."))
                    v.Title = RemoveInvalidChars(name)
                End If
                If ShowImage Then
                    Dim imgUrl As String = regGet(html, "videothumbnail.*http.*jpg", True)
                    ' This second pass drops the leading videothumbnail text and keeps only the
                    ' http…jpg part.
                    imgUrl = regGet(imgUrl, "http.*jpg", True)
                    If Not imgUrl = "" Then
                        v.urlImage = imgUrl
                        v.Image = GetImage(imgUrl)
                    End If
                End If
            End If

            Dim videoUrl As String = regGet(html, "http.*flv", True)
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
