' Reads the videoId and clipId numbers passed to the Flash player on a monkeysee page, and loads
' the matching player XML from the site. The XML's Player element supplies the video file. In
' download mode it also supplies the title, from the Desc name attribute, and the thumbnail.
Imports System.Xml
Module monkeysee
    Public Function GetInfo(ByVal url As String) As VideoInfo
        Dim vi As New VideoInfo()
        Try
            Dim response As String = EasyHttp.Send(url)
            If response = "" Then
                vi.errInfo = ErrorMsg
                Return vi
            End If
            If response.StartsWith("Exception") Then
                vi.errInfo = response
                Return vi
            End If
            ' Each id is the digit run on the line that calls addVariable with that variable name.
            ' Both ids are needed to build the XML path.
            Dim id As String = Tools.regGet(Tools.regGet(response, "addVariable.*videoId.*", True), "\d+", True)
            Dim clipId As String = Tools.regGet(Tools.regGet(response, "addVariable.*clipId.*", True), "\d+", True)
            If id = "" Or clipId = "" Then
                vi.errInfo = ErrorMsg
                Return vi
            End If
            Dim urlxml As String = "http://www.monkeysee.com/play/" & id & "/response_" & clipId & ".xml"

            Dim xmlDoc As XmlDocument = New XmlDocument()
            ' XmlDocument.Load fetches the URL itself, so network and parse errors become
            ' exceptions caught below. A missing Player, Desc, Thumb or File node makes the
            ' indexer return Nothing, and the next member access throws into the same Catch.
            xmlDoc.Load(urlxml)
            Dim xnode As XmlNode = xmlDoc.SelectSingleNode("/Player")
            If Func.from = FromType.Download Then
                Dim title As String = Tools.RemoveInvalidChars(CType(xnode("Desc").Attributes("name").Value, String))
                If title <> "" Then
                    vi.Title = title
                End If
                If GarvoVia.ShowImage Then
                    Dim urlImage = CType(xnode("Thumb").InnerText.Trim(), String)
                    If urlImage <> "" Then
                        vi.urlImage = urlImage
                        vi.Image = Tools.GetImage(urlImage)
                    End If
                End If

            End If
            Dim videoUrl As String = CType(xnode("File").InnerText.Trim(), String)
            If videoUrl <> "" Then
                vi.urlVideo = videoUrl
                Return vi
            End If
            vi.errInfo = ErrorMsg
            Return vi
        Catch ex As Exception
            vi.errInfo = "Excepion:" & ex.Message
            Return vi
        End Try
    End Function

End Module
