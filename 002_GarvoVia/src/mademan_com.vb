''' <summary>
''' Finds an embedded YouTube player on the page and rebuilds a watch URL from the text between
''' "youtube.com/v/" and "?". It then returns whatever YouTube.GetInfo gives for that URL, errors
''' included.
''' </summary>
Public Class mademan_com
    Public Shared Function getInfo(ByVal url As String) As VideoInfo
        Dim vi As New VideoInfo()
        Try
            Dim response As String = EasyHttp.Send(url)
            Dim turl As String = Tools.copyBetween(response, "<param name=""src"" value=""http://www.youtube.com/v/", "?")
            Dim youtubeUrl As String = "http://www.youtube.com/watch?v=" + turl
            vi = YouTube.GetInfo(youtubeUrl)
            Return vi
        Catch ex As Exception
            vi.errInfo = "Excepion:" & ex.Message
            Return vi
        End Try
    End Function
End Class
