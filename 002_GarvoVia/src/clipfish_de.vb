' Fetches clipfish.de's XML info for a clip and pulls out the title, the image URL and the video
' filename by copying the text between fixed tags. The filename is URL-decoded before it is
' returned as the video address.
Imports System.Web

Public Class clipfish_de

    Shared Function getInfo(url As String) As VideoInfo
        Dim info As New VideoInfo

        Try
            ' The clip id is the first run of five to ten digits anywhere in the URL. If there is
            ' none, an empty VideoInfo is returned with no errInfo set.
            Dim Id As Object = Tools.regGet(url, "\d{5,10}")
            If Id = "" Then
                Return info
            End If

            Dim urldownload As String = String.Format("http://www.clipfish.de/devxml/videoinfo/{0}", Id)
            Dim html As String = EasyHttp.Send(urldownload)
            Dim title As String = Tools.copyBetween(html, "<title><![CDATA[", "]]></title>")
            Dim image As String = Tools.copyBetween(html, "<imageurl>", "</imageurl>")
            Dim videourl As String = Tools.copyBetween(html, "<filename><![CDATA[", "]]></filename>")

            If ShowImage Then
                If image <> "" Then
                    info.urlImage = image
                    info.Image = Tools.GetImage(image)
                End If
            End If

            If title <> "" Then info.Title = title

            ' Process Downloading Video
            If videourl <> "" Then
                info.urlVideo = Tools.UrlDecode(videourl)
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
