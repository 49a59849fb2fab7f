' Resolves a Photobucket page to an FLV address taken from its file= parameter. Thumbnail and
' title are collected only when from equals FromType.Download.
Imports GarvoVia.EasyHttp
Imports GarvoVia.Tools

Module photobucket
    Public Function getInfo(ByVal url As String) As VideoInfo
        Dim info As New VideoInfo
        Try
            Dim html As String = Send(url)
            If (html = "") Then
                info.errInfo = ErrorMsg
                Return info
            End If
            If (html.StartsWith("Exception")) Then
                info.errInfo = html
                Return info
            End If
            If from = FromType.Download Then
                If ShowImage Then
                    ' The greedy pattern reaches from the first http to the last jpg within one
                    ' line of page text.
                    Dim imgUrl As String = regGet(html, "http.*jpg")
                    If (imgUrl <> "") Then
                        info.urlImage = imgUrl
                        info.Image = GetImage(imgUrl)
                    End If
                End If

                Dim title As String = getTitle(html)
                If title <> "" Then info.Title = title
            End If

            Dim vDownloadUrl As String = regGet(html, "file=http.*flv").Replace("file=", "").Trim
            If (vDownloadUrl <> "") Then
                info.urlVideo = vDownloadUrl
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
