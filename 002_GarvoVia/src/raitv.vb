' Resolves a RaiTV popup address whose CONTENT parameter carries Base64 text. The decoded text is
' split on commas, and its first two parts are each Base64-decoded again into the video address
' and the title. A urlType marker is removed from the address, and an m3u8 marker also sets
' ism3u8. An address without CONTENT, or whose decoded text has no comma, returns Nothing.
Imports GarvoVia.EasyHttp
Imports GarvoVia.Tools

Public Class raitv
    Public Shared Function getInfo(ByVal url As String) As VideoInfo
        Dim info As New VideoInfo
        Try
            'http://www.rai.tv/dl/RaiTV/programmi/media/ContentItem-ac60a3ec-6458-44b8-b369-1d8944361deb.html
            If (url.Contains("CONTENT=")) Then
                'real page url "http://www.rai.tv/dl/RaiTV/programmi/media/ContentItem-ac60a3ec-6458-44b8-b369-1d8944361deb.html?flv=1"
                '"http://www.rai.tv/dl//RaiTV/video_popup.html?CONTENT=WzcxMDA1XQ=""Rugby Magazine - Walsh: ""Il rugby italiano e££  en-ascesa-o=="""
                ''http://www.rai.tv/dl//RaiTV/video_popup.html?CONTENT=W2h0dHA6Ly9zdHJlYW10di5yYXRtZWRpYS5odHRwLnl0cy5yaS5zZS5yYWl0ZWNoL2Rvd25sb2FkL3JhaWl0YWxpYS9zdWVkb3JhX2V1cm9fMjAxMi9zdWVkb3JhX3N1ZWRvcmFfZXVyb18yMDEyLjNnLm1wND91cmxUeXBlPWgyNjQmdVJJPSU1QnBhdGglM0QvcmFpdHYlMkZvbm9ycy0yMSUyRjIwMTIwMjEzJTJGJTVEPV1Tb25vIGNvbnZvY2F0ZSBhIFZpZW5uYSBsZSBuYXppb25hbGkgaXRhbGlhbmkgcGVyIGxvIGRlY2lzaXZvIG1hdGNoIGRpIHFhdWFsaWZpY2F6aW9uZSBldXJvcGVhPT0="

                Dim decodedString As String = regGet(url, "CONTENT=[\w\+\=]+").Replace("CONTENT=", "")
                decodedString = Base64.Decoder(decodedString)
                If (decodedString <> "" AndAlso decodedString.Contains(",")) Then
                    ' Because the decoded text contains a comma, Split yields at least two parts,
                    ' so arr(1) always exists. Parts after the second are ignored.
                    Dim arr As String() = decodedString.Split(CChar(","))
                    'real video url, vn sport title
                    Dim videoUrl As String = Base64.Decoder(arr(0))
                    Dim title As String = Base64.Decoder(arr(1))

                    If (videoUrl <> "") Then
                        ' Only the first matching marker is removed. An h264 marker leaves ism3u8
                        ' false, and an address with neither marker is used unchanged.
                        If (videoUrl.Contains("&urlType=h264")) Then
                            videoUrl = videoUrl.Replace("&urlType=h264", "").Trim
                        ElseIf (videoUrl.Contains("&urlType=m3u8")) Then
                            videoUrl = videoUrl.Replace("&urlType=m3u8", "").Trim
                            info.ism3u8 = True
                        End If

                        info.urlVideo = videoUrl
                        info.Title = title

                    End If

                    Return info
                End If
            End If

            Return Nothing
        Catch ex As Exception
            info.errInfo = "Excepion:" & ex.Message
            Return info
        End Try
    End Function
End Class
