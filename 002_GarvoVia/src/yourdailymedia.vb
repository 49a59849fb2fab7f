' Downloads a page by GET and returns a VideoInfo holding the last flv link found (plus the page
' title when Func.from is Download), or error text.
Imports System.Text.RegularExpressions

Module yourdailymedia
    Public Function getInfo(url As String) As VideoInfo
        Dim vidInfo As New VideoInfo()

        Try
            Dim html As String = EasyHttp.Send(url, "", EasyHttp.HTTPMethod.GET, "", Nothing, "", "", "application/x-www-form-urlencoded")
            ' Empty replies take Func.ErrorMsg; replies starting with "Exception" are kept as the
            ' error text.
            If html = "" Then
                vidInfo.errInfo = Func.ErrorMsg
                Return vidInfo
            End If
            If html.StartsWith("Exception") Then
                vidInfo.errInfo = html
                Return vidInfo
            End If

            If Func.from = FromType.Download Then
                Dim title As String = Tools.getTitle(html)
                If title <> "" Then
                    vidInfo.Title = title
                End If
            End If

            Dim pattern As String = "http.*flv"
            Dim url_video As String = ""
            ' Each match overwrites url_video, so the last one wins.
            For Each matchItem As Match In Regex.Matches(html, pattern)
                url_video = matchItem.Value.Trim
            Next

            If url_video <> "" Then
                vidInfo.urlVideo = url_video
                Return vidInfo
            End If

            vidInfo.errInfo = Func.ErrorMsg

            Return vidInfo
        Catch ex As Exception
            vidInfo.errInfo = "Excepion:" + ex.Message
            Return vidInfo
        End Try
    End Function
End Module
