' Reads a base64 payload from a v_code element on the page and decodes it, after stripping the
' element tags. Backslashes are then removed from the decoded text and every quoted http URL in it
' is collected. The URL with the largest b= number becomes the video URL, and the title is built
' from the av number in the page URL.
Imports System.Text
Imports Newtonsoft.Json.Linq

Public Class bilibili

    Public Shared Function GetInfo(url As String) As VideoInfo


        Dim vInfo As VideoInfo = New VideoInfo()
        Try
            ' Building the Uri makes a malformed URL fail into the Catch before any request is
            ' sent.
            Dim uri As New Uri(url)
            Dim content As String = EasyHttp.Send(url)
            Dim str_code As String = Tools.Base64.Decoder(Tools.RemoveHtmlTags(Tools.regGet(content, "<v_code>[\s\S]+?</v_code>")))
            ' Removing backslashes turns escaped slashes such as "http:\/\/" into plain ones, so
            ' the quoted-URL pattern can match whole addresses.
            str_code = str_code.Replace("\", "")
            Dim urls As ArrayList = Tools.regGetAll(str_code, """http.*?""")

            Dim highQualityUrl As String = ""
            Dim highQuality As Integer = 0

            For Each u As String In urls
                Dim url1 As String = u
                url1 = url1.Replace("""", "")
                ' Example: "...?b=800" beats "...?b=400". URLs without b= are skipped, and on a
                ' tie the first one is kept.
                Dim str_quality As String = Tools.regGet(Tools.regGet(url1, "b=\d+"), "\d+")
                If str_quality <> "" Then
                    If CDbl(str_quality) > highQuality Then
                        highQuality = CInt(str_quality)
                        highQualityUrl = url1
                    End If
                End If
            Next

            ' Example: a URL containing "av12345" gives the title "bilibili video - av12345"; with
            ' no av number, Title stays unset.
            Dim title As String = Tools.regGet(url, "av\d+")

            If title <> "" Then
                title = "bilibili video - " & title
            End If

            If title <> "" Then
                vInfo.Title = title
            End If

            If highQualityUrl <> "" Then
                vInfo.urlVideo = highQualityUrl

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
End Class
