''' <summary>
''' Fetches the page and reads three things from its HTML: the title, the og:image address and the
''' quoted videofile value. These fill a VideoInfo, and the image is downloaded only when ShowImage
''' is set. The video address is the videofile value with the value's first run of word characters
''' appended as an extension, then URL-decoded. With no videofile value, errInfo gets ErrorMsg, and
''' an exception becomes errInfo text instead of propagating.
''' </summary>
Public Class euronews_net

    Public Shared Function getInfo(ByVal url As String) As VideoInfo
        Dim info As New VideoInfo()

        Try
            Dim html As String = EasyHttp.Send(url, "", EasyHttp.HTTPMethod.GET, "", Nothing, "", "", "application/x-www-form-urlencoded")
            Dim image_url As String
            Dim title As String
            Dim videoid As String

            title = getTitle(html)
            image_url = getUrl(regGet(html, "property=.og:image.*content=.*http.*", True))
            videoid = copyBetween(regGet(html, "videofile:"".*?""", True), """", """")

            If ShowImage AndAlso Not image_url = "" Then
                info.urlImage = image_url
                info.Image = Tools.GetImage(image_url)
            End If

            If Not title = "" Then
                info.Title = title
            End If

            If Not videoid = "" Then
                Dim type As String = regGet(videoid, "\w+", True).Trim()
                videoid = "http://video.euronews.net/" & videoid & "." & type
                info.urlVideo = UrlDecode(videoid)
                Return info
            End If

            info.errInfo = ErrorMsg
            Return info
        Catch ex As Exception
            info.errInfo = "Excepion:" & ex.Message
            Return info
        End Try
    End Function


End Class
