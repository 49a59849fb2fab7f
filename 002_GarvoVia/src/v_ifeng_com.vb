''' <summary>
''' Resolves an ifeng page to VideoInfo through an XML description whose path comes from the page's
''' .shtml name. The second-to-last character and the last two characters become two directory
''' levels, so an id ending in "ab" maps to a/ab/&lt;id&gt;.xml. The title, the poster (only when
''' ShowImage is set) and the URL-decoded VideoPlayUrl are cut out of the attribute text with
''' copyBetween. A missing play URL sets Func.ErrorMsg. A page name that does not match returns an
''' empty info. An id shorter than two characters throws, and that ends in errInfo.
''' </summary>
Public Class v_ifeng_com
    Public Shared Function getInfo(ByVal url As String) As VideoInfo
        Dim info As New VideoInfo
        Try
            Dim id As String = Tools.regGet(url, "[\w\-]+.shtml", True).Replace(".shtml", "").Trim()
            If id <> "" Then
                Dim strIndex1 As String = id.Substring(id.Length - 2, 1)
                Dim strIndex2 As String = id.Substring(id.Length - 2, 2)
                Dim url_video_info As String = String.Format("http://v.ifeng.com/video_info_new/{0}/{1}/{2}.xml", strIndex1, strIndex2, id)
                Dim ret As String = EasyHttp.Send(url_video_info)
                Dim title As String = Tools.RemoveInvalidChars(Tools.copyBetween(ret, "Name=""", """"))
                info.Title = title
                Dim urlImage As String = Tools.copyBetween(ret, "SmallPosterUrl=""", """")
                If urlImage <> "" Then
                    If ShowImage Then
                        If urlImage <> "" Then
                            info.urlImage = urlImage
                            info.Image = Tools.GetImage(urlImage)
                        End If
                    End If
                End If
                Dim urlVideo As String = Tools.copyBetween(ret, "VideoPlayUrl=""", """")
                If urlVideo <> "" Then
                    info.urlVideo = Tools.UrlDecode(urlVideo)
                    Return info
                End If
                info.errInfo = Func.ErrorMsg
                Return info
            End If
            Return info
        Catch ex As Exception
            info.errInfo = "Excepion:" & ex.Message
            Return info
        End Try
    End Function

End Class
