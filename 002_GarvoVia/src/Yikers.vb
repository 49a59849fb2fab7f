' Resolves a page to an flv address in two requests. First, the page yields an encoded cid. Then
' the site's play_flash_xml endpoint returns an XML playlist, in which the video whose crypId
' equals that cid supplies the thumbnail and the flv8 address. In download mode the title is taken
' from the page URL.
Imports System.Xml
Imports System.IO
Module Yikers
    Public Function GetInfo(url As String) As VideoInfo
        Dim vi As New VideoInfo
        Try
            Dim Html As String = EasyHttp.Send(url, "", EasyHttp.HTTPMethod.GET, "", Nothing, "", "", "application/x-www-form-urlencoded")
            ' The first response is not checked for errors. The match runs from cid up to a % and
            ' is URL-decoded before use.
            Dim cid As String = UrlDecode(regGet(Html, "cid.*%", True))
            ' Example: a decoded cid=ab12&w=400 is cut at the first & and loses its cid= prefix,
            ' leaving ab12.
            cid = cid.Split("&")(0).Replace("cid=", "")
            Html = EasyHttp.Send("http://www.yikers.com/flash/play_flash_xml.php?cid=" + cid, "", EasyHttp.HTTPMethod.GET, "", Nothing, "", "", "application/x-www-form-urlencoded")
            If Html = "" Then
                vi.errInfo = ErrorMsg
                Return vi
            End If
            If Html.StartsWith("Exception") Then
                vi.errInfo = Html
                Return vi
            End If


            Dim doc As New XmlDocument()
            ' Setting XmlResolver to Nothing stops the document from resolving external DTDs or
            ' entities while it loads.
            doc.XmlResolver = Nothing
            doc.LoadXml(Html)
            Dim nodes As XmlNodeList = doc.SelectNodes("/flvplayer/video_playlist/video")
            Dim txt As String = ""
            Dim img As String = ""
            Dim fhv As String = ""
            ' If no video's crypId matches, fhv stays empty and the function returns ErrorMsg.
            For Each node As XmlNode In nodes
                Dim cnode As String = node("crypId").InnerText.Trim()
                If cnode = cid Then
                    txt = RemoveInvalidChars(node("title").InnerText.Trim())
                    img = node("thumbnail").InnerText.Trim()
                    fhv = node("flv8").InnerText.Trim()
                    Exit For
                End If
            Next
            If from = FromType.Download Then
                ' In download mode this replaces the XML title; for example,
                ' .../clips/big-jump.html gives big-jump.
                txt = url.Substring(url.LastIndexOf("/") + 1)
                If txt.LastIndexOf(".") >= 0 Then txt = txt.Substring(0, txt.LastIndexOf("."))
                txt = RemoveInvalidChars(txt)
                If txt <> "" Then
                    vi.Title = txt
                End If
                If ShowImage Then
                    If img <> "" Then
                        vi.urlImage = img
                        vi.Image = GetImage(img)
                    End If
                End If
                
            End If


            If fhv <> "" Then
                vi.urlVideo = fhv.Trim()
                Return vi
            Else
                vi.errInfo = ErrorMsg
                Return vi
            End If
        Catch ex As Exception
            vi.errInfo = "Excepion:" + ex.Message
            Return vi
        End Try
    End Function
End Module
