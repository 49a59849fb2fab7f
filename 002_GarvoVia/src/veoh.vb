' Resolves a Veoh page to VideoInfo. An embedded YouTube player link takes priority and is handed
' to YouTube.GetInfo. Otherwise a permalink id is taken from the item-id meta tag, or from the
' permalinkId query parameter of the og:video URL. That id is sent to the findByPermalink API, and
' the first path attribute present on the returned video element becomes the download URL.
' Failures go to errInfo.
Imports System.Xml
Imports System.Runtime.InteropServices
Module Veoh
    Public Function getInfo(ByVal url As String) As VideoInfo
        Dim info As New VideoInfo
        Try

            Dim ret As String = EasyHttp.Send(url)
            ' The first quoted YouTube player URL in the page is used, and its result is returned
            ' as is, without this page's title or image.
            Dim youtubeUrl As String = Tools.regGet(ret, """http://www.youtube.com/v/.*?""", True).Replace("""", "").Trim
            If youtubeUrl <> "" Then
                info = YouTube.GetInfo(youtubeUrl)
                Return info
            End If
            Dim title As String = Tools.getTitle(ret)
            If title <> "" Then
                info.Title = title
            End If
            Dim urlImage As String = Tools.getMetaValue("og:image", ret)
            Dim permalinkId As String = Tools.getMetaValue("item-id", ret)
            If permalinkId = "" Then
                Dim videoUrl As String = Tools.getMetaValue("og:video", ret)
                If videoUrl <> "" Then
                    Dim dic As Hashtable = Tools.parseQueryString(New Uri(videoUrl))
                    If dic.ContainsKey("permalinkId") Then
                        permalinkId = dic("permalinkId")
                    End If
                End If
            End If
            ' Without a permalink, info is returned holding at most the title, with no errInfo
            ' set.
            If permalinkId = "" Then Return info

            Dim url_1 As String = String.Format("http://www.veoh.com/api/findByPermalink?permalink={0}", permalinkId)
            Dim ret_1 As String = EasyHttp.Send(url_1)
            If ret_1 = "" Then
                info.errInfo = Func.ErrorMsg
                Return info
            End If
            ' A response that begins with "Exception" is copied into errInfo unchanged.
            If ret_1.StartsWith("Exception") Then
                info.errInfo = ret_1
                Return info
            End If
            Dim xml As New XmlDocument
            xml.Load(Tools.GetStream(ret_1))
            Dim videoNode As XmlNode
            videoNode = xml.SelectSingleNode("/rsp/videoList")
            If ShowImage Then
                If urlImage <> "" Then
                    info.urlImage = urlImage
                    info.Image = Tools.GetImage(urlImage)
                End If
            End If
            Dim urlVideo As String = ""
            ' Attributes are tried in this order, from high preview hash to iPod URL. The first
            ' one present wins even if it is blank; a blank value leaves urlVideo empty and leads
            ' to the error below.
            Dim urls As String() = New String() {"fullPreviewHashHighPath", "fullPreviewHashLowPath", "previewUrl", "ipodUrl"}
            For Each item As String In urls
                ' If the response has no videoList or video element, this access throws and the
                ' Catch records the message.
                If videoNode("video").Attributes(item) IsNot Nothing Then
                    urlVideo = videoNode("video").Attributes(item).Value.Trim
                    Exit For
                End If
            Next
            If urlVideo = "" Then
                info.errInfo = Func.ErrorMsg
                Return info
            End If
            info.urlVideo = urlVideo
            Return info
        Catch ex As Exception
            info.errInfo = ex.Message
            Return info
        End Try
    End Function
End Module
