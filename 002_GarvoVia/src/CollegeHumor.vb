' Turns a video page address into a playable address using the site's per-video JSON description,
' read with Newtonsoft.Json. When that description names a YouTube id, the work is handed to
' YouTube.GetInfo and its result is returned as is. Otherwise the title and thumbnail are read,
' and the mp4 qualities are probed from high to low with EasyHttp.isValideVideoUrl, logging each
' attempt into the VideoInfo. The thumbnail is loaded whenever GarvoVia.ShowImage is set,
' regardless of Func.from.
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq

Class CollegeHumor


    Public Shared Function GetInfo(url As String) As VideoInfo
        Dim vi As New VideoInfo
        Try

            ' The id is the first run of digits enclosed by slashes. For example, the path segment
            ' /6902724/ gives 6902724, which names the JSON document requested below.
            Dim got_id As String = Tools.regGet(Tools.regGet(url, "/\d+/", True), "\d+", True)
            If got_id = "" Then
                vi.errInfo = "Invalid video URL, for example http://www.collegehumor.com/video/6902724/comic-con-cosplay-catastrophe"
                Return vi
            End If

            Dim request_url As String
            request_url = String.Format("http://www.collegehumor.com/moogaloop/video/{0}.json", got_id)

            Dim str As String = EasyHttp.Send(request_url, "", EasyHttp.HTTPMethod.GET, "", Nothing, "", "", "application/x-www-form-urlencoded")
            If str = "" Then
                vi.errInfo = Func.ErrorMsg
                Return vi
            End If
            If str.StartsWith("Exception") Then
                vi.errInfo = str
                Return vi
            End If

            Dim jsondata As JObject
            jsondata = JObject.Parse(str)

            Dim json_video As JToken
            json_video = jsondata("video")
            ' The YouTube check has its own Try, so a missing or malformed youtubeId falls through
            ' to the site's own mp4 entries instead of failing the whole call.
            Try
                If Not (json_video(key:="youtubeId") Is Nothing) Then
                    Dim youtube_id_tmp As String
                    youtube_id_tmp = CType(json_video(key:="youtubeId"), String)
                    If Not String.IsNullOrEmpty(youtube_id_tmp) Then
                        Dim youtube_url As String = String.Format("http://www.youtube.com?v={0}", youtube_id_tmp)
                        Return YouTube.GetInfo(youtube_url)
                    End If
                End If
            Catch ex As Exception

            End Try


            Dim title_tmp As String
            ' A missing title or thumbnail key makes ToString fail, and the outer Catch reports
            ' that as an error.
            title_tmp = Tools.RemoveInvalidChars(json_video(key:="title").ToString())
            If title_tmp <> "" Then
                vi.Title = title_tmp
            End If

            Dim imageTmp, str_format As String
            imageTmp = json_video(key:="thumbnail").ToString
            Dim json_urls As JToken
            json_urls = json_video(key:="mp4")

            str_format = ""
            ' Qualities are tried from best to worst, and the loop stops at the first address that
            ' is non-empty and passes the validity check. An exception for one key only skips that
            ' key.
            For Each str_temp As String In New String() {"high_quality", "low_quality"}
                Try
                    str_format = json_urls(key:=str_temp).ToString
                    vi.addLogs("Testing video quality: " + str_temp)
                    If str_format <> "" AndAlso EasyHttp.isValideVideoUrl(str_format, "", "") Then
                        vi.addLogs("      * OK")
                        Exit For
                    Else
                        vi.addLogs("      * Error")
                    End If
                Catch ex As Exception

                End Try

            Next


            If GarvoVia.ShowImage Then
                If (imageTmp <> "") Then
                    vi.urlImage = imageTmp
                    vi.Image = Tools.GetImage(imageTmp)
                End If
            End If

            ' Whatever str_format holds after the loop is returned as the video address, and only
            ' an empty value produces the generic error.
            If str_format <> "" Then
                vi.urlVideo = str_format.Trim
                Return vi
            End If

            vi.errInfo = Func.ErrorMsg
            Return vi
        Catch ex As Exception
            vi.errInfo = "Excepion:" + ex.Message
            Return vi
        End Try

    End Function

End Class
