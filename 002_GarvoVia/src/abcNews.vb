' Scrapes a single page for the stream URL in its twitter:player:stream meta tag, plus the title
' and an og:image jpg thumbnail. The fetched content is not checked separately for an empty or
' "Exception" response; it goes straight to the matching below.
Imports System.IO
Imports System.Web
Imports System.Web.HttpUtility

Module ABCNews

    Function GetInfo(url As String) As VideoInfo
        Dim vInfo As VideoInfo = New VideoInfo()
        Try
            Dim content As String = EasyHttp.Send(url)
            Dim urlVideo As String = Tools.getUrl(Tools.regGet(content, """twitter:player:stream""\s+content="".*?"""))
            Dim title As String = Tools.getTitle(content)
            If title <> "" Then
                vInfo.Title = title
            End If

            ' The pattern requires the content value to start with http and ends at the first
            ' "jpg", so only jpg thumbnails are picked up.
            Dim urlImage As String = Tools.getUrl(Tools.regGet(content, "og:image.*content=""http.*?jpg"))
            If GarvoVia.ShowImage Then
                If urlImage <> "" Then
                    vInfo.urlImage = urlImage
                    vInfo.Image = Tools.GetImage(urlImage)
                End If
            End If

            If urlVideo <> "" Then
                vInfo.urlVideo = urlVideo
                Return vInfo
            Else
                vInfo.errInfo = ErrorMsg
                Return vInfo
            End If

        Catch err As Exception
            vInfo.errInfo = "Exception:" & err.Message
            Return vInfo
        End Try
    End Function
End Module
