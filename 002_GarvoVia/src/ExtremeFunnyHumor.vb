''' <summary>
''' Resolves a page that serves wmv files. The video path comes from a value attribute ending in
''' wmv: quotes and the "value=" prefix are stripped, and the site root is prepended. In Download
''' mode the title is the text after the last hyphen of the page title. With ShowImage set, the
''' thumbnail is taken from the first img inside a table cell. ExtName is set to "wmv" only when a
''' video address is found.
''' </summary>
Module ExtremeFunnyHumor
    Public Function GetInfo(ByVal url As String) As VideoInfo
        Dim v As New VideoInfo()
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
                Dim urlTitle As String = getTitle(html)
                If Not urlTitle = "" Then
                    ' Uses LastIndexOf, so "A - B - Clip" yields "Clip"; with no hyphen the whole
                    ' title remains.
                    urlTitle = urlTitle.Substring(urlTitle.LastIndexOf("-") + 1).Trim()
                    v.Title = urlTitle
                End If

                If ShowImage Then
                    Dim imgUrl As String = regGet(html, "<td><img.src=.*jpg", True).Replace("""", "")
                    If Not imgUrl = "" Then
                        ' With quotes already removed, a match like <td><img src=pics/x.jpg keeps
                        ' what follows the first '=', giving pics/x.jpg, which is appended to the
                        ' site root.
                        imgUrl = "http://www.extremefunnyhumor.com/" & imgUrl.Substring(imgUrl.IndexOf("=") + 1).Trim
                        v.urlImage = imgUrl
                        v.Image = GetImage(imgUrl)
                    End If
                End If
            End If

            Dim videoUrl As String = ""
            ' E.g. value="vids/a.wmv" becomes vids/a.wmv after both Replace calls, and the root is
            ' added below.
            videoUrl = regGet(html, "value.*wmv", True).Replace("""", "").Replace("value=", "")
            If Not videoUrl = "" Then
                videoUrl = "http://www.extremefunnyhumor.com/" & videoUrl
                v.ExtName = "wmv"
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
