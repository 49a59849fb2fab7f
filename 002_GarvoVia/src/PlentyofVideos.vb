''' <summary>
''' Reads one page and returns its wmv address. In download mode it also returns the page title and
''' the thumbnail from an img src attribute. ExtName is set to wmv only when a video address is
''' found; otherwise errInfo gets ErrorMsg.
''' </summary>
Module PlentyofVideos
    Public Function GetInfo(url As String) As VideoInfo
        Dim vi As New VideoInfo
        Try
            Dim Html As String = EasyHttp.Send(url, "", EasyHttp.HTTPMethod.GET, "", Nothing, "", "", "application/x-www-form-urlencoded")
            If Html = "" Then
                vi.errInfo = ErrorMsg
                Return vi
            End If
            If Html.StartsWith("Exception") Then
                vi.errInfo = Html
                Return vi
            End If

            If from = FromType.Download Then

                Dim title As String = getTitle(Html)
                If title <> "" Then
                    vi.Title = title
                End If
                If ShowImage Then
                    ' The img src prefix is matched first, and the result is then narrowed to the
                    ' http...jpg address inside it.
                    Dim img As String = regGet(Html, "img src=""http.*jpg", True)
                    If img <> "" Then
                        Dim Imageurl As String = regGet(img, "http.*jpg", True)
                        vi.urlImage = Imageurl
                        vi.Image = GetImage(Imageurl)
                    End If

                End If
               
            End If

           
            ' The character class stops the match at quotes, whitespace and angle brackets, so the
            ' address cannot run past its attribute into the following markup.
            Dim videourl As String = regGet(Html, "http[^""'\s<>]*wmv", True)
            If videourl <> "" Then
                vi.ExtName = "wmv"
                vi.urlVideo = videourl.Trim()
                Return vi
            Else
                vi.errInfo = ErrorMsg
                Return vi
            End If
        Catch ex As Exception
            vi.errInfo = "Excepion:" + ex.Message
            Return vi
        End Try
    End Function
End Module
