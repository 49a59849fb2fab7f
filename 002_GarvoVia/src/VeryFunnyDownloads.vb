''' <summary>
''' Finds a video address in a fetched page's addVariable player setup and, in download mode, takes
''' the page title. The thumbnail is always the site's fixed banner image rather than anything taken
''' from the page.
''' </summary>
Module VeryFunnyDownloads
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
                    ' The banner is fetched whenever ShowImage is on in download mode.
                    Dim defaultImage As String = "http://www.veryfunnydownloads.com/funnyvideos/images/funnydownloadstitle.gif"
                    If defaultImage <> "" Then
                        vi.urlImage = defaultImage
                        vi.Image = GetImage(defaultImage)
                    End If
                End If              
            End If

            ' The match starts at addVariable and must mention flv before an http address. getUrl
            ' is then applied to that whole fragment.
            Dim VideoUrl As String = getUrl(regGet(Html, "addVariable.*flv.*http.*", True))
            If VideoUrl <> "" Then
                vi.urlVideo = VideoUrl.Trim()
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
