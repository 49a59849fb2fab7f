''' <summary>
''' Finds a YouTube video id in the page's vurl form field, or failing that in a vurl= parameter,
''' and hands a rebuilt watch URL to YouTube.GetInfo, whose result is returned as is.
''' </summary>
Public Class tubechop

    Public Shared Function GetInfo(ByVal url As String) As VideoInfo
        Dim videoinfo As New VideoInfo
        Try
            Dim html As String = EasyHttp.Send(url)
            ' Three nested extractions narrow the matched tag to its value attribute and then to
            ' the quoted text, whose quotes are stripped.
            Dim videoID As String = regGet(regGet(regGet(html, "name=""vurl""\s+value="".*?""", True), "value="".*?""", True), """.*?""", True).Replace("""", "").Trim
            ' The fallback keeps the text between vurl= and the next ampersand.
            If videoID = "" Then videoID = regGet(html, "vurl=.*?&", True).Replace("vurl=", "").Replace("&", "").Trim
            If videoID <> "" Then
                url = "http://www.youtube.com/watch?v=" + videoID
                Return YouTube.GetInfo(url)
            End If
            videoinfo.errInfo = ErrorMsg
            Return videoinfo
        Catch ex As Exception
            videoinfo.errInfo = "Excepion:" + ex.Message
            Return videoinfo
        End Try
    End Function
End Class
