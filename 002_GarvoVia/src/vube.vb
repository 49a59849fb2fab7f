Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports System.Web

''' <summary>
''' Each page URL resolves to one direct mp4 address, chosen as the tallest listed resolution that
''' passes a check.
''' </summary>
Friend Class vube

    ''' <summary>
    ''' Every outcome is returned in the VideoInfo: urlVideo on success, errInfo otherwise.
    ''' Exceptions are caught and turned into errInfo, so callers never see one thrown.
    ''' </summary>
    Public Shared Function GetInfo(ByVal url As String) As VideoInfo
        Dim vInfo As New VideoInfo
        Try
            Dim u = New System.Uri(url)
            Dim path = u.AbsolutePath
            Dim q As String = ""
            Dim qq = Tools.parseQueryString(u)
            If qq.ContainsKey("floatee") Then q = qq("floatee").ToString Else q = path.Substring(path.LastIndexOf("/") + 1)


            ' A path ending in "/" leaves the id empty.
            If q = "" Then
                vInfo.errInfo = "Invalid video URL, for example http://vube.com/sampleuser/AbCdEfGhIj?t=s"
                Return vInfo
            End If

            Dim urlInfo As String = String.Format("http://vube.com/t-api/v1/video/{0}?country=US&limit=120&region=US", q)
            Dim resultInfo = EasyHttp.Send(urlInfo)
            ' An empty reply and a reply starting with "Exception" both count as a failed request.
            ' The second is passed on unchanged as the error text.
            If (resultInfo = "") Then
                vInfo.errInfo = Func.ErrorMsg
                Return vInfo
            End If
            If resultInfo.StartsWith("Exception") Then
                vInfo.errInfo = resultInfo
                Return vInfo
            End If

            ' A reply missing title, public_id, thumbnail_src or mtm leaves obj(...) as Nothing.
            ' The following member access then throws, which ends in the Catch below.
            Dim obj = JObject.Parse(resultInfo)
            Dim title = Tools.RemoveInvalidChars(obj("title").ToString)
            If title <> "" Then vInfo.Title = title
            Dim ipcId As String = obj("public_id").ToString
            Dim pic = obj("thumbnail_src").ToString
            Dim mtm As JArray = obj("mtm")
            Dim urlDown As String = ""
            Dim height As Integer = 0
            ' Each entry taller than the best verified one so far costs one request to
            ' isValideVideoUrl. For heights 360, 720, 480: 360 is tested, then 720, and 480 is
            ' skipped once 720 passes. A failed test leaves the earlier choice in place.
            For Each i In mtm
                If Not i("height") Is Nothing Then
                    Dim h As String = i("height").ToString
                    If (Not h = "") AndAlso IsNumeric(h) Then
                        ' IsNumeric above keeps the numeric conversion of h in this comparison
                        ' from throwing.
                        If h > height Then
                            Dim s = i("media_resolution_id").ToString
                            ' The candidate address joins this entry's media_resolution_id with
                            ' the video's public_id.
                            Dim d = String.Format("http://video.thestaticvube.com/video/{0}/{1}.mp4", s, ipcId)
                            vInfo.addLogs("Testing video resolution: " & h)
                            vInfo.addLogs("   *" & d)
                            If EasyHttp.isValideVideoUrl(d) Then
                                ' height only rises after a successful check, so later entries are
                                ' compared against a verified height, not merely a listed one.
                                height = CInt(h)
                                urlDown = d
                                vInfo.addLogs("      * OK")
                            Else
                                vInfo.addLogs("      * Error")
                            End If
                        End If
                    End If
                End If
            Next
            ' A height of 0 means no candidate passed the check.
            vInfo.addLogs("download resolution: " & height)
            ' The thumbnail is fetched before urlDown is checked, so it is set even when no video
            ' address was found.
            If GarvoVia.ShowImage Then
                If pic <> "" Then
                    If Not pic.StartsWith("http") Then pic = "http:" & pic
                    vInfo.urlImage = pic
                    vInfo.Image = Tools.GetImage(pic)
                End If
            End If
            If urlDown <> "" Then
                vInfo.urlVideo = urlDown.Trim
                Return vInfo
            End If
            ' This is reached when mtm is empty or every tested resolution failed.
            vInfo.errInfo = Func.ErrorMsg
            Return vInfo
        Catch ex As Exception
            vInfo.errInfo = "Excepion:" & ex.Message
            Return vInfo
        End Try
    End Function

End Class
