''' <summary>
''' Reads a numeric id from the URL, takes the title from the page, and then requests a video data
''' document for that id. The thumbnail and video addresses come from that document's image and file
''' elements.
''' </summary>
Public Class gamestar_de

    Public Shared Function getInfo(ByVal url As String) As VideoInfo
        Dim info As New VideoInfo()

        Try
            ' The digits of the pk parameter are the video id. Without them, an empty VideoInfo is
            ' returned with no errInfo set.
            Dim vid As Object = regGet(regGet(url, "pk=\d+", True), "\d+", True)
            If vid = "" Then
                Return info
            End If

            Dim html As String = EasyHttp.Send(url, "", EasyHttp.HTTPMethod.GET, "", Nothing, "", "", "application/x-www-form-urlencoded")
            Dim title As String = getTitle(html)

            Dim URL_TEMPLATE As String = [String].Format("http://www.gamestar.de/emb/getVideoData5.cfm?vid={0}", vid)


            html = EasyHttp.Send(URL_TEMPLATE, "", EasyHttp.HTTPMethod.GET, "", Nothing, "", "", "application/x-www-form-urlencoded")

            ' Only the first image and file elements of the data response are used.
            Dim image_url As String = copyBetween(html, "<image>", "</image>")
            Dim match As String = copyBetween(html, "<file>", "</file>")

            If ShowImage Then
                If Not image_url = "" Then
                    info.urlImage = image_url
                    info.Image = Tools.GetImage(image_url)
                End If
            End If

            If Not title = "" Then
                info.Title = title
            End If

            If Not match = "" Then
                info.urlVideo = UrlDecode(match)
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
