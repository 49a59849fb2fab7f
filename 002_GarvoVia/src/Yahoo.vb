' Resolves a page into a stream address through a playlist lookup. The title and thumbnail are
' read only when Func.from is FromType.Download. A video id taken from the player script is placed
' into a playlist request, and the returned XML is searched for the first S_STREAM item. Its APP
' and FULLPATH values are joined into the address.
Imports System.Xml
Imports System.IO

Module Yahoo

    Public Function getInfo(ByVal url As String) As VideoInfo
        Dim vInfo As New VideoInfo
        Try
            Dim result As String
            result = EasyHttp.Send(url)
            If result = "" Then
                vInfo.errInfo = Func.ErrorMsg
                Return vInfo
            End If
            If result.StartsWith("Exception") Then
                vInfo.errInfo = result
                Return vInfo
            End If
            If Func.from = FromType.Download Then
                Dim title As String = Tools.RemoveInvalidChars(Tools.getTitle(result))
                If title <> "" Then
                    vInfo.Title = title
                End If
                If GarvoVia.ShowImage Then
                    ' The thumbnail is not checked for emptiness before it is stored and passed to
                    ' Tools.GetImage.
                    Dim urlImage As String = Tools.regGet(result, "so.addVariable.*thumbUrl.*jpg", True)
                    urlImage = Tools.regGet(urlImage, "http.*jpg", True)
                    vInfo.urlImage = urlImage
                    vInfo.Image = Tools.GetImage(urlImage)
                End If
            End If

            Dim strYahooId As String = ""
            ' The dots in the pattern match any character, such as the quotes and bracket around
            ' id. For example, so.addVariable("id", "12345"); is matched, ", "12345"" is cut from
            ' it, and "12345" is left after commas, quotes and spaces are removed.
            strYahooId = Tools.regGet(result, "so.addVariable..id.,.*", True)
            strYahooId = Tools.regGet(strYahooId, ",.*""", True).Replace(",", "").Replace("""", "").Trim
            If strYahooId = "" Then
                vInfo.errInfo = Func.ErrorMsg
                Return vInfo
            End If

            Dim strVideoInfoUrl As String = "http://cosmos.bcst.yahoo.com/up/yep/process/getPlaylistFOP.php?node_id=" & strYahooId & "&tech=flash&mode=playlist&bitrate=300&null&rd=video.yahoo.com&tk=null"
            Dim strVideoInfo As String = EasyHttp.Send(strVideoInfoUrl)
            Dim xml As New XmlDocument
            ' An empty or non-XML response makes LoadXml throw, and the Catch reports it as an
            ' Exception message.
            xml.LoadXml(strVideoInfo)
            Dim xmlList As XmlNodeList = xml.SelectNodes("/DATA/SEQUENCE-ITEM")
            Dim app, fullpath As String
            app = "" : fullpath = ""
            ' Only the first item whose TYPE is S_STREAM is used. An item without a TYPE attribute
            ' throws a NullReferenceException, which is caught below.
            For Each item As XmlNode In xmlList
                Dim sType As String = item.Attributes("TYPE").Value.Trim
                If sType = "S_STREAM" Then
                    app = item("STREAM").Attributes("APP").Value.Trim.Replace("rtmp", "http")
                    fullpath = item("STREAM").Attributes("FULLPATH").Value.Trim
                    Exit For
                End If
            Next
            ' If no S_STREAM item exists, both parts stay empty and the error branch is taken.
            Dim urlVideo As String = app & fullpath
            If urlVideo <> "" Then
                vInfo.urlVideo = urlVideo
                Return vInfo
            End If
            vInfo.errInfo = Func.ErrorMsg
            Return vInfo
        Catch ex As Exception
            vInfo.errInfo = "Exception:" & ex.Message
            Return vInfo
        End Try
    End Function

End Module
