' Scrapes a Current TV page. The title is the last URL segment with .htm removed, and it is set
' only when the shared from setting is Download. The thumbnail and the flv address are each found
' by first matching an so.addVariable line and then narrowing that text to the http...jpg or
' http...flv part.
Imports System.Web

Module CurrentTV

    Function getInfo(url As String) As VideoInfo
        Dim info As New VideoInfo

        Try
            Dim html As String = EasyHttp.Send(url)

            If html = "" Then
                info.errInfo = ErrorMsg
                Return info
            ElseIf html.StartsWith("Exception") Then
                info.errInfo = html
                Return info
            End If

            If from = FromType.Download Then
                ' For a URL ending in /some-show.htm the title becomes some-show.
                Dim title As String = url.Substring(url.LastIndexOf("/") + 1).Replace(".htm", "")
                If title <> "" Then
                    info.Title = title
                End If

                If ShowImage Then
                    Dim image As String = Tools.regGet(html, "so.addVariable.*thumbUrl.*http.*jpg")
                    If image <> "" Then
                        image = Tools.regGet(image, "http.*jpg")
                        info.urlImage = image
                        info.Image = Tools.GetImage(image)
                    End If
                End If
            End If

            Dim urlVideo As String = Tools.regGet(html, "so.addVariable.*http.*flv")
            ' The second match strips the surrounding so.addVariable text, so only the address
            ' from http to flv is kept.
            urlVideo = Tools.regGet(urlVideo, "http.*flv")

            If urlVideo <> "" Then
                info.urlVideo = urlVideo
                Return info
            End If

            info.errInfo = ErrorMsg
            Return info
        Catch ex As Exception
            info.errInfo = "Excepion:" & ex.Message
            Return info
        End Try
    End Function

End Module
