' Builds the media and thumbnail URLs purely from the page URL, with no page request. The first
' path segment that IsNumeric accepts becomes the ID, and fixed templates turn it into an .flv
' address and a .jpg address. The title and thumbnail are filled in only when the shared [from]
' value equals FromType.Download.
Imports System.Web
Imports System.Web.HttpUtility

Module aBum

    Function GetInfo(url As String) As VideoInfo
        Dim vInfo As VideoInfo = New VideoInfo()
        Try
            Dim vID As String = ""

            ' Example: ".../video/12345/my-clip.html" yields the ID "12345"; a URL with no numeric
            ' segment ends with "Video ID Error".
            Dim arr_url As String() = url.Split("/"c)
            For Each str_url As String In arr_url
                If IsNumeric(str_url) Then
                    vID = str_url
                    Exit For
                End If
            Next
            If vID = "" Then
                vInfo.errInfo = "Video ID Error"
                Return vInfo
            End If

            ' The substring starts at the last "/", so that slash is part of the text passed to
            ' RemoveInvalidChars along with the segment name minus ".html".
            Dim title As String = Tools.RemoveInvalidChars(url.Substring(url.LastIndexOf("/")).Replace(".html", ""))

            Dim urlVideo As String = "http://media.abum.com/video/src/" & vID & ".flv"

            Dim urlImage As String = "http://var.media.abum.com/thumb/" & vID & ".jpg"

            If [from] = FromType.Download Then
                If GarvoVia.ShowImage Then
                    If urlImage <> "" Then
                        vInfo.urlImage = urlImage
                        vInfo.Image = Tools.GetImage(urlImage)
                    End If
                End If

                If title <> "" Then
                    vInfo.Title = title
                End If
            End If

            If urlVideo <> "" Then
                vInfo.urlVideo = Tools.UrlDecode(urlVideo)
                Return vInfo
            Else
                vInfo.errInfo = ErrorMsg
                Return vInfo
            End If

        Catch err As Exception
            vInfo.errInfo = "Excepion:" & err.Message
            Return vInfo
        End Try
    End Function

End Module
