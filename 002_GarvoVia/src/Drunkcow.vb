''' <summary>
''' Turns a video page into a VideoInfo in two stages. It first finds a site-relative "/files…"
''' fragment in the HTML, then cuts the flv path and the jpg path out of that fragment and prefixes
''' each with the site host. Title and thumbnail are filled only when from is Download, and the
''' thumbnail also needs ShowImage. A failure at any step is reported in errInfo, as ErrorMsg or
''' exception text.
''' </summary>
Module Drunkcow
    Public Function GetInfo(ByVal url As String) As VideoInfo
        Dim v As New VideoInfo
        Try
            Dim pageHtml As String = EasyHttp.Send(url, "", EasyHttp.HTTPMethod.GET, "", Nothing, "", "", "application/x-www-form-urlencoded")
            If pageHtml = "" Then
                v.errInfo = ErrorMsg
                Return v
            End If
            If pageHtml.StartsWith("Exception") Then
                v.errInfo = pageHtml
                Return v
            End If

            ' This first match narrows the search, so the flv and jpg patterns below run only on
            ' this fragment; if there is no fragment, there is no video.
            Dim linkH As String = regGet(pageHtml, "/files.*""", True)
            If linkH = "" Then
                v.errInfo = ErrorMsg
                Return v
            End If

            Dim flvUrl As String = regGet(linkH, "/files.*flv", True)
            ' The leading '=' anchors the match on an attribute value, and Replace then drops
            ' every '=' in it, e.g. "=/files/a.jpg" becomes "/files/a.jpg".
            Dim jpgUrl As String = regGet(linkH, "=/files.*jpg", True).Replace("=", "")
            '----------------------------Return info--------------------------
            If from = FromType.Download Then
                Dim urlTitle As String = getTitle(pageHtml)
                If Not urlTitle = "" Then v.Title = urlTitle
                If ShowImage Then
                    Dim impUrl As String = ""
                    If Not jpgUrl = "" Then
                        impUrl = "http://www.drunkcow.com" & jpgUrl
                        v.urlImage = impUrl
                        v.Image = GetImage(impUrl)
                    End If
                End If
            End If

            Dim videoUrl As String = ""
            ' The extracted path is site-relative, so the host is prepended before the address is
            ' stored.
            If Not flvUrl = "" Then
                videoUrl = "http://www.drunkcow.com" & flvUrl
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
