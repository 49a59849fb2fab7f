''' <summary>
''' Resolves a page to its highest-bitrate stream. The page supplies the title, the og:image
''' thumbnail and the video_id. That id is placed into a .smil request, and the video src lines of
''' the reply are compared by system-bitrate. The thumbnail is optional; the stream is not.
''' </summary>
Public Class ign_com
    'Thanks to http://stackoverflow.com/questions/19067880/how-to-download-ign-video-files-using-youtube-dl
    ' Input: http://media2.ign.com/videos/2014/05/10/mlg-columbus-2014-advanced-smash-64-tourney-2_kateiwalrjf5.jpg
    'Output: rtmpe://ign.fc.llnwd.net/ss^Kateiwalrjf5
    Public Shared Function getInfo(url As String) As VideoInfo
        Dim videoInfo As New VideoInfo
        Try
            'http://www.ign.com/videos/2015/04/06/asphalt-xtreme---path-of-destruction-trailer
            Dim httpContent As String = EasyHttp.Send(url)
            Dim Title As String = getTitle(httpContent)
            videoInfo.Title = Title


            Dim UrlImage As String = CopyBetween(httpContent, "property=""og:image"" content=""", """")
            If UrlImage <> "" Then
                If ShowImage Then
                    If UrlImage <> "" Then
                        videoInfo.urlImage = UrlImage
                        videoInfo.Image = Tools.GetImage(UrlImage)
                    End If
                End If
            End If

            Dim video_id As String = CopyBetween(httpContent, "video_id = """, """")
            Dim UrlVideo As String = String.Format("http://apis.ign.com/video/v3/videos/osmf/{0}.smil", video_id)
            httpContent = EasyHttp.Send(UrlVideo)
            Dim allList As ArrayList = regGetAll(httpContent, "video\s+src=.*")
            If allList.Count > 0 Then
                Dim Bandwitdh As Double = 0
                Dim bestUrl As String = ""
                For Each Str As String In allList
                    ' Only lines whose system-bitrate is non-empty and numeric take part in the
                    ' comparison.
                    Dim b As Object = CopyBetween(Str, "system-bitrate=""", """")
                    If b <> "" Then
                        If IsNumeric(b) Then
                            ' Strictly greater, so on equal bitrates the earlier line wins; e.g.
                            ' bitrates 800, 1500, 1500 select the second line.
                            If CDbl(b) > Bandwitdh Then
                                Bandwitdh = CDbl(b)
                                bestUrl = "http://" & CopyBetween(Str, "src=""", """").Trim()
                            End If
                        End If
                    End If
                Next
                If bestUrl <> "" Then
                    videoInfo.urlVideo = UrlDecode(bestUrl)
                    Return videoInfo
                End If
                ' Src lines were found, but none had a numeric bitrate above 0, so no link was
                ' chosen.
                videoInfo.errInfo = ErrorMsg
                Return videoInfo
            Else
                videoInfo.errInfo = ErrorMsg
                Return videoInfo
            End If
        Catch ex As Exception
            videoInfo.errInfo = "Excepion:" & ex.Message
            Return videoInfo
        End Try
    End Function
End Class
