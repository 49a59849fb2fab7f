''' <summary>
''' Fetches a video page, takes the first http…flv address in its HTML as the video link and returns
''' it in a VideoInfo. Failures are reported through errInfo instead of being thrown. When the
''' shared from flag is Download, it also fills the title from the page title. If ShowImage is also
''' set, it builds a thumbnail address from the video address.
''' </summary>
Module Dorks
    Public Function GetInfo(ByVal url As String) As VideoInfo
        Dim v As New VideoInfo
        Try
            ' An empty response and a body starting with "Exception" both count as failure; the
            ' latter is passed through unchanged as the error text.
            Dim html As String = EasyHttp.Send(url, "", EasyHttp.HTTPMethod.GET, "", Nothing, "", "", "application/x-www-form-urlencoded")
            If html = "" Then
                v.errInfo = ErrorMsg
                Return v
            End If
            If html.StartsWith("Exception") Then
                v.errInfo = html
                Return v
            End If

            ' The video address is extracted before the Download branch because the thumbnail
            ' address below is derived from it.
            Dim videoUrl As String = regGet(html, "http.*flv", True)
            ''---------------------------Return info---------------------------
            If from = FromType.Download Then
                Dim urlTitle As String = getTitle(html)
                If Not urlTitle = "" Then
                    ' Keeps the text after the first hyphen, e.g. "Site - My Clip" becomes "My
                    ' Clip"; with no hyphen IndexOf returns -1, so the whole title is kept.
                    urlTitle = urlTitle.Substring(urlTitle.IndexOf("-") + 1).Trim
                    v.Title = urlTitle
                End If
                If ShowImage Then
                    If Not videoUrl = "" Then
                        ' E.g. .../flv/abc.flv becomes .../thumb/abc.jpg.
                        Dim imgUrl As String = videoUrl.Replace("/flv/", "/thumb/").Replace(".flv", ".jpg")
                        If Not imgUrl = "" Then
                            v.urlImage = imgUrl
                            v.Image = GetImage(imgUrl)
                        End If
                    End If
                End If
            End If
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
