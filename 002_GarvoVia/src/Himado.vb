''' <summary>
''' Resolves a page to a playable link. The title is the page title with the site suffix removed,
''' and the main link is the quoted value on the var movie_url line. A link to a YouTube watch page
''' is handed to YouTube.GetInfo, and that result is returned instead of this one. Otherwise the
''' main link is checked with EasyHttp.isValideVideoUrl. If the check fails, each object on the var
''' ary_spare_sources line is tried in order until one passes, and every check is written to the
''' log.
''' </summary>
Public Class Himado
    Public Shared Function getInfo(url As String) As VideoInfo
        Dim videoInfo As New VideoInfo
        Try
            Dim httpContent As String = EasyHttp.Send(url)
            Dim Title As String = getTitle(httpContent).Replace("- ひまわり動画", "").Trim
            videoInfo.Title = Title


            Dim UrlVideo As String = regGet(UrlDecode(regGet(httpContent, "var movie_url.*")), "[""'].*?[""']").Replace("""", "").Replace("'", "").Trim

            ' Any exception from the YouTube hand-off is swallowed, and the page's own link is
            ' used instead.
            Try
                If UrlVideo.Contains("youtube.com/watch?v=") Then
                    videoInfo.addLogs("This is YouTube video. " & UrlVideo)
                    Return YouTube.GetInfo(UrlVideo)
                End If
            Catch ex As Exception
            End Try

            videoInfo.addLogs("checking URL: " & UrlVideo)
            If EasyHttp.isValideVideoUrl(UrlVideo) Then
                videoInfo.addLogs("   OK")
            Else
                videoInfo.addLogs("   Error")
                Dim strData = regGet(httpContent, "var ary_spare_sources.*")
                If strData <> "" Then
                    Dim sources As ArrayList = regGetAll(strData, "\{.*?\}")
                    For Each url2 As String In sources
                        url2 = regGet(UrlDecode(url2), """http.*?""").Replace("""", "").Trim()
                        videoInfo.addLogs("checking URL: " & url2)
                        If EasyHttp.isValideVideoUrl(url2) Then
                            videoInfo.addLogs("   OK")
                            ' The first spare source that passes replaces the main link. If none
                            ' passes, the main link is still returned as long as it is non-empty.
                            UrlVideo = url2
                            Exit For
                        Else
                            videoInfo.addLogs("   Error")
                        End If
                    Next
                End If

            End If
            If UrlVideo <> "" Then
                videoInfo.urlVideo = UrlDecode(UrlVideo)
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
