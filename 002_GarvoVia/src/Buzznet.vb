' Scrapes a Buzznet page into a VideoInfo: the page HTML is fetched once, and the video address is
' the regex match from http to flv, URL-decoded. The title and the thumbnail are filled only when
' the shared from setting is Download. Each failure returns the same VideoInfo with errInfo set
' instead of throwing.
Imports System.Web
Imports Newtonsoft.Json.Linq

Module Buzznet

    Function getInfo(url As String) As VideoInfo
        Dim info As New VideoInfo

        Try
            Dim html As String = EasyHttp.Send(url)

            ' An empty reply gets the shared ErrorMsg, while a reply starting with "Exception" is
            ' used as the error text itself.
            If html = "" Then
                info.errInfo = ErrorMsg
                Return info
            ElseIf html.StartsWith("Exception") Then
                info.errInfo = html
                Return info
            End If

            If from = FromType.Download Then
                ' The first purely numeric path segment is taken as the clip number, so
                ' /videos/12345/clip gives 12345. It stays empty when no segment is numeric.
                Dim arr() As String = url.Split("/"c)
                Dim num As String = ""
                For Each t As String In arr
                    If IsNumeric(t) Then
                        num = t
                        Exit For
                    End If
                Next

                If ShowImage Then
                    Dim urlImage As String = Tools.regGet(html, "http.*" & num & ".jpg")
                    If urlImage <> "" Then
                        info.urlImage = urlImage
                        info.Image = Tools.GetImage(urlImage)
                    End If
                End If

                Dim title As String = Tools.getTitle(html)
                If title <> "" Then
                    info.Title = title
                End If
            End If

            Dim urlVideo As String = Tools.regGet(html, "http.*flv")
            If urlVideo <> "" Then
                info.urlVideo = Tools.UrlDecode(urlVideo)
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
