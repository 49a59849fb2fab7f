Imports System.IO

Module fvrss
    Public Function GetInfo(ByVal url As String) As VideoInfo
        Dim v As New VideoInfo
        Try
            Dim html As String = EasyHttp.Send(url, "", EasyHttp.HTTPMethod.GET, "", Nothing, "", "", "application/x-www-form-urlencoded")
            ' An empty reply gets the shared ErrorMsg; a reply starting with "Exception" is passed
            ' through verbatim as errInfo.
            If html = "" Then
                v.errInfo = ErrorMsg
                Return v
            End If
            If html.StartsWith("Exception") Then
                v.errInfo = html
                Return v
            End If
            ' Title and image are gathered only in download mode; the video address is looked up
            ' in every mode.
            If from = FromType.Download Then
                ' The page title is used whole, without RemoveInvalidChars.
                Dim title As String = getTitle(html)
                If Not title = "" Then v.Title = title

                If ShowImage Then
                    ' A fixed site logo is shown instead of a per-video thumbnail.
                    Dim imgUrl As String = "http://www.fvrss.com/wp-content/logos/main.gif"
                    If Not imgUrl = "" Then
                        v.urlImage = imgUrl
                        v.Image = GetImage(imgUrl)
                    End If
                End If
            End If
            Dim videoUrl As String = regGet(html, "file.*http.*flv", True)
            If Not videoUrl = "" Then
                videoUrl = videoUrl.Substring(videoUrl.LastIndexOf(""""c) + 1)
                v.urlVideo = videoUrl.Trim
                Return v
            Else
                v.errInfo = ErrorMsg
                Return v
            End If

        Catch ex As Exception
            ' Any failure becomes errInfo rather than propagating to the caller.
            v.errInfo = "Excepion:" & ex.Message
            Return v
        End Try
    End Function
End Module
