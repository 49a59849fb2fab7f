''' <summary>
''' Turns a lynda.com page URL into a filled VideoInfo. getInfo takes a run of 4 to 10 digits from
''' the URL as the lesson key, fetches the player XML for that key, and reads the title, an optional
''' screenshot and the &lt;flv&gt; address from it. Failures also come back in the VideoInfo rather
''' than as exceptions: errInfo is set when the response is empty, when no &lt;flv&gt; value is
''' found, or when anything throws.
''' </summary>
Module lynda_com
    Public Function getInfo(ByVal url As String) As VideoInfo
        Dim v_info As New VideoInfo


        Try

            Dim html As String = ""
            Dim title As String = ""
            Dim xml_url As String = ""
            Dim video_url As String = ""
            Dim img_url As String = ""
            Dim sstr As String = ""
            sstr = Tools.regGet(url, "\d{4,10}")
            xml_url = "http://www.lynda.com/home/GetPlayerXML.aspx?lpk4=" & sstr
            html = EasyHttp.Send(xml_url, "", EasyHttp.HTTPMethod.HTTP_GET, "")

            If html = "" Then
                v_info.errInfo = Func.ErrorMsg
                Return v_info
            End If


            title = Tools.getTitle(html)
            If Not title = "" Then
                v_info.Title = title
            End If
            ' The screenshot is downloaded only when GarvoVia.ShowImage is set, so no image
            ' request is made otherwise.
            If GarvoVia.ShowImage Then
                img_url = Tools.copyBetween(html, "<screenshot>", "</screenshot>")
                If Not img_url = "" Then

                    v_info.urlImage = img_url
                    v_info.Image = Tools.GetImage(img_url)
                End If
            End If
            video_url = Tools.copyBetween(html, "<flv>", "</flv>")


            If Not video_url = "" Then
                ' The <flv> text is URL-decoded before it is stored; an empty value falls through
                ' to the error result below.
                v_info.urlVideo = Tools.UrlDecode(video_url)
                Return v_info
            End If

            v_info.errInfo = Func.ErrorMsg
            Return v_info

        Catch ex As Exception
            ' Any exception, including one from a malformed URL or a failed request, returns the
            ' partly filled VideoInfo with the message prefixed.
            v_info.errInfo = "Excepion:" & ex.Message
            Return v_info
        End Try
    End Function
End Module
