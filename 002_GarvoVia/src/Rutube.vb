' Resolves a rutube.ru video page to an HLS playlist address. The page is fetched for validation,
' title and preview image. The video id is taken from the given address or, failing that, from the
' page's canonical link, and it is then used to call the trackinfo JSON API. The first m3u8 value
' in that reply becomes urlVideo with ism3u8 set; otherwise errInfo is filled.
Imports GarvoVia.EasyHttp
Imports GarvoVia.Tools
Imports System.IO

Class Rutube

    Shared Function getInfo(ByVal url As String) As VideoInfo
        '       http://rutube.ru/video/888465d9eb7f0942f9094a823de18999/ 
        'http://rutube.ru/api/play/options/888465d9eb7f0942f9094a823de18999/?format=json
        ' { result:"ok"
        'jsonp: ""});
        'window.locals = {"title":"`](<>&%20\"\/\\*:|?.\u0448\u043e\u0443-\u043a\u043e-mp4-3g","site":"rutube","site_uid":"888465d9eb7f0942f9094a823de18999","i18n":"en","pejorative":"False"};

        'http://rutube.ru/api/play/trackinfo/888465d9eb7f0942f9094a823de18999/?format=json

        '{"tracks"
        ':[{"id":"d662b8debaa3fda93666a0cccf91a9ad","url":"stream.rutube.ru/media/d662b8debaa3fda93666a0cccf91a9ad/
        'f56877e0bc8d1a8c0b9bf084af3de129/?format=mp4",m3u8":"stream.rutube.ru/media/d662b8debaa3fda93666a0cccf91a9ad/f56877e0bc8d1a8c0b9bf084af3de129/?format=m3u8",

        'get final url ajax.get pso/?d=stream.rutube.ru/media/d662b8debaa3fda93666a0cccf91a9ad/f77c484b37b43a763d9bb7881af37091/%3Fformat%3Dm3u8&v=2026&sz=0&b=446

        'real video url: http://stream.rutube.ru/media/d662b8debaa3fda93666a0cccf91a9ad/44441638c8485dfbe24f99e02a4f6f50/?format=m3u8

        Dim vInfo As New VideoInfo
        Try
            Dim urlApiTrackInfo As String
            Dim html As String
            Dim MediaID As String
            html = Send(url)

            If (html = "") Then
                vInfo.errInfo = ErrorMsg
                Return vInfo
            End If
            If (html.StartsWith("Exception")) Then
                vInfo.errInfo = html
                Return vInfo
            End If

            'Get the media id
            Dim id As String = regGet(url, "/video/\w+", True).Replace("/video/", "").Trim

            If id = "" Then
                'https://rutube.ru/video/4852335
                Dim orgiUrl = getUrl(regGet(html, """canonical"".*", True))
                id = regGet(orgiUrl, "/video/\w+", True).Replace("/video/", "").Trim
            End If

            If (id = "") Then
                vInfo.errInfo = "Invalid video URL, for example http://rutube.ru/video/9ab173ac8a28e745f4685921cf38dfba/"
                Return vInfo
            End If

            ' The nested matches narrow to the og:title tag, then its content attribute, then the
            ' quoted value. The twitter:title tag is tried the same way when that yields nothing.
            Dim title As String = RemoveInvalidChars(regGet(regGet(regGet(html, "og:title.*"), "content="".*?"""), """.*?""").Replace("""", "").Trim)
            If title = "" Then
                title = RemoveInvalidChars(regGet(regGet(regGet(html, "twitter:title.*"), "content="".*?"""), """.*?""").Replace("""", "").Trim)
            End If

            If (title <> "") Then vInfo.Title = title

            urlApiTrackInfo = String.Format("http://rutube.ru/api/play/{0}/{1}/?format=json", "trackinfo", id)

            MediaID = ""

            ' The og:image address is always extracted, but it is fetched only when ShowImage is
            ' set.
            Dim imageUrl As String = getUrl(regGet(html, """og:image"".*", True))

            If (ShowImage) Then
                If imageUrl <> "" Then
                    vInfo.urlImage = imageUrl
                    vInfo.Image = GetImage(imageUrl)
                End If
            End If

            Dim json As String = Send(urlApiTrackInfo)

            ' The pattern allows whitespace between the m3u8 key and its quoted value, and only
            ' the first such entry in the reply is used.
            Dim vDownloadUrl As String = getUrl(regGet(json, """m3u8"":[\s]+"".*?""", True))
            If vDownloadUrl <> "" Then
                'm3u8 file
                vInfo.urlVideo = vDownloadUrl
                vInfo.ism3u8 = True

                Return vInfo
            End If


            vInfo.errInfo = ErrorMsg
            Return vInfo
        Catch ex As Exception
            vInfo.errInfo = "Excepion:" & ex.Message
            Return vInfo
        End Try
    End Function

End Class
