''' <summary>
''' Resolves a video page, using the first http…flv match, URL-decoded, as the video address. The
''' title comes from the URL's last path segment with '+' turned into spaces, regardless of the from
''' mode. With ShowImage set, the thumbnail is a fixed site logo.
''' </summary>
Module funnyjunk
    Public Function getInfo(ByVal url As String) As VideoInfo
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

            Dim tmpUrl As String = url
            ' The trailing slash is removed first so the last segment is not empty, e.g.
            ' .../funny+dog/ gives "funny dog".
            If url.EndsWith("/") Then tmpUrl = url.Substring(0, url.Length - 1)
            tmpUrl = tmpUrl.Substring(tmpUrl.LastIndexOf("/") + 1).Replace("+", " ")
            If Not tmpUrl = "" Then
                v.Title = RemoveInvalidChars(tmpUrl)
            End If
            If ShowImage Then
                Dim imgUrl As String = "http://newmedia.funnyjunk.com/site/titles/funnyjunk.gif"

                If Not imgUrl = "" Then
                    v.urlImage = imgUrl
                    v.Image = GetImage(imgUrl)
                End If
            End If

            ' The match is decoded but, unlike most modules, not trimmed before it is stored.
            Dim videoUrl As String = regGet(html, "http.*flv", True)
            If Not videoUrl = "" Then
                v.urlVideo = UrlDecode(videoUrl)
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
