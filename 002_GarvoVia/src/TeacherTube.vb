' Builds a VideoInfo from the url alone, with no page request. A numeric query value becomes the
' video id and the title= value becomes the title. The download and thumbnail addresses are then
' composed from the id.
Imports System.Web
Imports System.Timers
Module TeacherTube

    Public Function GetInfo(url As String) As VideoInfo
        Dim info As New VideoInfo
        Try


            Dim id As String = ""

            Dim ttitle As String = ""

            For Each item As String In url.Split("&")
                If item.StartsWith("title=") Then
                    ttitle = Tools.RemoveInvalidChars(item.Substring(item.IndexOf("=") + 1))
                End If
                ' Every numeric piece of any key=value item becomes the id, so the last one seen
                ' wins; with "view.php?vid=456&title=Foo" the first item gives 456, the second
                ' gives the title, and the loop ends.
                If item.Contains("=") Then
                    For Each aa As String In item.Split("=")
                        If IsNumeric(aa) Then
                            id = aa
                        End If
                    Next
                End If
                If ttitle <> "" And id <> "" Then Exit For
            Next

            ' With no numeric value the id stays empty, and the call stops here with its own
            ' message.
            If id = "" Then
                info.errInfo = "Video ID Error"
                Return info
            End If

            Dim urlVideo As String = "http://teachertube.com/videoDownload.php?video_id=" & id

            Dim urlImage As String = "http://teachertube.com/files/videos/thumbnails/" & id & "S.jpg"

            If from = FromType.Download Then
                If ShowImage Then
                    If urlImage <> "" Then
                        info.urlImage = urlImage
                        info.Image = Tools.GetImage(urlImage)
                    End If
                End If
                If ttitle <> "" Then info.Title = ttitle
            End If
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
