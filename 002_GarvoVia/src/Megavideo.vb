''' <summary>
''' Resolves a Megavideo page URL to a direct video link. The v= id from the URL is sent to the
''' site's XML link service, and its k1, k2, s and un attributes are read by regex and passed on as
''' query parameters to a helper service. That service's reply, with "#" removed, is taken as the
''' video URL. When that reply is empty or starts with "Exception", a second service is queried with
''' the page URL, and an empty or "Exception" reply from it is reported as the error. Every failure
''' returns a VideoInfo with errInfo set instead of throwing.
''' </summary>
Module Megavideo
    Public Function getInfo(ByVal url As String) As VideoInfo
        Dim vi As New VideoInfo()
        Try
            ' The \w+ pattern stops at the first non-word character, so "...?v=ABC123&x=1" gives
            ' "ABC123".
            Dim id As String = Tools.regGet(url, "v=\w+").Replace("v=", "").Trim()
            If id = "" Then
                vi.errInfo = ErrorMsg
                Return vi
            End If
            Dim apiUrl As String = "http://www.megavideo.com/xml/videolink.php?v=" & id
            Dim response = EasyHttp.Send(apiUrl)
            ' Each match, such as k1="123", has its name prefix and quotes removed, leaving only
            ' the digits. A missing attribute gives an empty string, which is still sent on to the
            ' helper.
            Dim emu_k1 As String = Tools.regGet(response, "k1=""\d+""").Replace("k1=", "").Trim().Replace("""", "")
            Dim emu_k2 As String = Tools.regGet(response, "k2=""\d+""").Replace("k2=", "").Trim().Replace("""", "")
            Dim emu_s As String = Tools.regGet(response, "s=""\d+""").Replace("s=", "").Trim().Replace("""", "")
            Dim emu_un As String = Tools.regGet(response, "un=""\w+""").Replace("un=", "").Trim().Replace("""", "")
            ' [\S]+ cannot match whitespace, so only a title with no spaces in it is captured.
            Dim emu_title As String = Tools.regGet(response, "title=""[\S]+""").Replace("title=", "").Trim().Replace("""", "")

            Dim apiUrl2 As String = "http://nuclear-coffee.com/videoget/videoget_helper.php?action=megavideo&hd_s=" & _
                emu_s & "&hd_un=" & emu_un & "&hd_k1=" & emu_k1 & "&hd_k2=" & emu_k2
            Dim response2 = EasyHttp.Send(apiUrl2).Replace("#", "")
            Dim flv As String = response2
            If flv.StartsWith("Exception") Then flv = ""
            If flv = "" Then
                Dim serverUrl As String = "http://videohelp.example/support/videohelp/get_megavideo.php?file=" + url
                Dim response3 As String = EasyHttp.Send(serverUrl)
                If response3 = "" Then
                    vi.errInfo = ErrorMsg
                    Return vi
                End If
                If response3.StartsWith("Exception") Then
                    vi.errInfo = response3
                    Return vi
                End If
            End If
            ' The title and image are filled only in download mode. The image is the site's fixed
            ' logo, not a thumbnail for this video.
            If Func.from = FromType.Download Then
                'get title and image
                Dim strImage As String
                If GarvoVia.ShowImage Then
                    strImage = "http://wwwstatic.megavideo.com/mvgui/mv_logo.gif"
                    If strImage <> "" Then
                        vi.urlImage = strImage
                        vi.Image = Tools.GetImage(strImage)
                    End If
                End If
                If emu_title <> "" Then
                    vi.Title = emu_title
                End If
            End If

            If flv <> "" Then
                vi.urlVideo = flv
                Return vi
            End If
            vi.errInfo = ErrorMsg
            Return vi
        Catch ex As Exception
            vi.errInfo = "Excepion:" + ex.Message
            Return vi
        End Try
    End Function

End Module
