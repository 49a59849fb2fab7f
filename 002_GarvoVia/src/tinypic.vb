' Resolves a player url by taking the v parameter as the id, downloading the page, and building
' the flv address from the file and s values passed to fo.addVariable. The title is made from the
' id, and the thumbnail comes from image_src.
Imports System.Web
Imports System.IO
Imports System.Security
Imports System.Net.Sockets
Class tinypic

    Public Shared Function GetInfo(url As String) As VideoInfo
        Dim info As New VideoInfo
        Try
            ' The id runs from v= to the next &, so "player.php?v=15gt9cl&s=8" gives "15gt9cl".
            Dim id As String = Tools.regGet(url, "v=[^&]+", True).Replace("v=", "").Trim

            If id = "" Then
                info.errInfo = "Invalid video URL, for example http://tinypic.com/player.php?v=15gt9cl&s=8#.Uu9GBvtqMkY"
                Return info
            End If

            Dim html As String = EasyHttp.Send(url)

            If html = "" Then
                info.errInfo = ErrorMsg
                Return info
            End If
            If html.StartsWith("Exception") Then
                info.errInfo = html
                Return info
            End If

            Dim title As String = String.Format("tinypic video {0}", id)



            If title <> "" Then info.Title = title
            Dim urlImage As String = Tools.getUrl(Tools.regGet(html, "image_src.*", True))
            Dim urlVideo As String = ""
            Dim file As String = Tools.regGet(html, "fo.addVariable\(""file"".*?\)", True)
            Dim s As String = Tools.regGet(html, "fo.addVariable\(""s"".*?\)", True)


            ' Both variables are needed. Each call like fo.addVariable("file", "abc") loses its
            ' quotes and ) and keeps the text after its last comma, giving abc.
            If file <> "" AndAlso s <> "" Then
                file = file.Replace("""", "").Replace(")", "")
                file = file.Substring(file.LastIndexOf(",") + 1).Trim

                s = s.Replace("""", "").Replace(")", "")
                s = s.Substring(s.LastIndexOf(",") + 1).Trim
                ' s picks the numbered host v{s} and file gives the name; the format leaves a
                ' trailing space, which the Trim on storing removes.
                urlVideo = String.Format("http://v{0}.tinypic.com/{1}.flv ", s, file)
            End If
            If ShowImage Then
                If urlImage <> "" Then
                    info.urlImage = urlImage
                    info.Image = Tools.GetImage(urlImage)
                End If
            End If


            If urlVideo <> "" Then
                info.urlVideo = urlVideo.Trim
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
