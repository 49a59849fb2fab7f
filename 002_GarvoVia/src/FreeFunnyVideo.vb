' Builds a VideoInfo for a page whose flv address is buried in a longer attribute. Three
' successive regGet passes narrow the HTML down to a single http…flv address. In Download mode the
' title comes from the last URL segment, with the page title as a fallback. With ShowImage set,
' the thumbnail is a fixed site logo rather than a per-video image.
Imports System.Web

Module FreeFunnyVideo
    Public Function GetInfo(ByVal url As String) As VideoInfo
        Dim v As New VideoInfo()

        Try
            Dim html As String = EasyHttp.Send(url, "", EasyHttp.HTTPMethod.GET, "", Nothing, "", "", "application/x-www-form-urlencoded")
            If html = "" Then
                v.errInfo = ErrorMsg
                Return v
            End If
            If html.StartsWith("Exception") Then
                v.errInfo = html
                Return v
            End If

            If from = FromType.Download Then
                ' E.g. .../clips/dog-jump.html gives dog-jump; a URL ending in "/" gives an empty
                ' name, so the page title is used instead.
                Dim name As String = url.Substring(url.LastIndexOf("/") + 1).Replace(".html", "")
                If Not name = "" Then
                    name = RemoveInvalidChars(name)
                Else
                    name = getTitle(html)
                End If
                v.Title = name

                If ShowImage Then
                    Dim imgUrl As String = "http://www.freefunnyvideo.org/css/ffv-logo.png"
                    If Not imgUrl = "" Then
                        v.urlImage = imgUrl
                        v.Image = GetImage(imgUrl)
                    End If
                End If
            End If

            ' Each pass runs on the previous result: first any http…flv span, then the part
            ' starting at "url" and followed by an http…flv address, then the bare address. An
            ' empty result at any stage stays empty and ends in ErrorMsg.
            Dim videoUrl As String = regGet(html, "http.*flv", True)
            videoUrl = regGet(videoUrl, "url.*http.*flv", True)
            videoUrl = regGet(videoUrl, "http.*flv", True)

            If Not videoUrl = "" Then
                v.urlVideo = videoUrl.Trim
                Return v
            Else
                v.errInfo = ErrorMsg
                Return v
            End If
        Catch ex As Exception
            v.errInfo = "Excepion:" & ex.Message
            Return v
        End Try
    End Function
End Module
