' Finds a data-video attribute on the page and requests that path from the site. If the response
' starts with "<", the title, video source and thumbnail are read from attributes of its root
' video element. The page title is kept as a fallback when no XML is read. Without a data-video
' path or usable XML, vid1 stays empty and the result carries ErrorMsg.
Imports System.Web
Imports System.IO.Stream
Imports System.Web.HttpUtility
Imports System.Xml

Public Class bild_de
    Public Shared Function getInfo(url As String) As VideoInfo
        Dim vInfo As VideoInfo = New VideoInfo()
        Try
            Dim str_page As String = EasyHttp.Send(url)

            Dim title1 As String = Tools.getTitle(str_page), img1 As String = "", vid1 As String = ""

            ' The outer match isolates the attribute, the inner match takes its first quoted
            ' value, and the quotes are stripped. What remains is used as a site-relative path.
            Dim url_file As String = Tools.regGet(Tools.regGet(str_page, "data-video="".*?"""), """.*?""").Replace("""", "").Trim()

            If url_file <> "" Then
                Dim url_source As String = String.Format("http://www.bild.de{0}", url_file)
                Dim source_content As String = EasyHttp.Send(url_source)

                ' Checking for a leading "<" keeps empty or non-XML responses away from
                ' XmlDocument.Load.
                If source_content <> "" AndAlso source_content.StartsWith("<") Then
                    Dim myDoc As XmlDocument = New XmlDocument()
                    myDoc.Load(Tools.GetStreamFromString(source_content))
                    ' If the video root or any of the three attributes is missing, the following
                    ' lines throw, and the outer Catch turns that into an errInfo message.
                    Dim rssItems1 As XmlNode = myDoc.SelectSingleNode("/video")
                    ' XmlDocument already decodes entities in attribute values. The Replace
                    ' catches any "&amp;" still left after that.
                    title1 = Tools.RemoveInvalidChars(rssItems1.Attributes("title").Value.ToString().Replace("&amp;", "&"))
                    vid1 = rssItems1.Attributes("src").Value.ToString().Replace("&amp;", "&")
                    img1 = rssItems1.Attributes("img").Value.ToString().Replace("&amp;", "&")
                End If

                If title1 <> "" Then
                    vInfo.Title = title1
                End If

                ' The thumbnail is only considered when a data-video path was found, even if the
                ' page had other images.
                If GarvoVia.ShowImage Then
                    If img1 <> "" Then
                        vInfo.urlImage = img1
                        vInfo.Image = Tools.GetImage(img1)
                    End If
                End If
            End If

            If vid1 <> "" Then
                vInfo.urlVideo = vid1
                Return vInfo
            Else
                vInfo.errInfo = ErrorMsg
                Return vInfo
            End If
        Catch err As Exception
            vInfo.errInfo = "Excepion:" & err.Message
            Return vInfo
        End Try
    End Function
End Class
