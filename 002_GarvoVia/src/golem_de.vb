''' <summary>
''' Takes a video id from the URL and downloads the matching XML description. It walks the format
''' elements to choose an image and a video address, preferring the one named high. Title, image
''' (only when ShowImage is set) and decoded video address go into the returned VideoInfo, and
''' failures are reported through errInfo.
''' </summary>
Public Class golem_de
    Public Shared Function getInfo(ByVal url As String) As VideoInfo
        Dim info As New VideoInfo()

        Try
            ' The first run of 3 to 10 digits in the URL is the id that names the XML file. With
            ' no such run, an empty VideoInfo is returned.
            Dim vid As Object = regGet(url, "\d{3,10}", True)
            If vid = "" Then
                Return info
            End If

            Dim URL_TEMPLATE As String = [String].Format("http://video.golem.de/xml/{0}.xml", vid)
            Dim xml As String = EasyHttp.Send(URL_TEMPLATE, "", EasyHttp.HTTPMethod.GET, "", Nothing, "", "", "application/x-www-form-urlencoded")

            Dim title As String = getTitle(xml)
            Dim match As String = ""
            Dim image_url As String = ""

            ' Each element with width and height attributes is one format. The back-reference \1
            ' makes each match end at that element's own closing tag.
            Dim formats As ArrayList = regGetAll(xml, "<\b(\w+)\s+width=""\d+""\s+height=""\d+"">[\s\S]+?<\/\1>")

            For Each format As String In formats

                Dim m As String = regGet(format, "\b(\w+)", True).ToLower()


                ' Object entries are skipped. Every other format overwrites the image and video
                ' address, so the last format wins unless one named high stops the loop.
                If m = "" Or m = "object" Then
                    Continue For
                End If
                ' Image and video paths are relative and get the video host prefixed. The video
                ' path is the first url element of the format.
                image_url = copyBetween(regGet(format, "<url>.*jpg<\/url>", True), "<url>", "</url>")

                If Not image_url = "" Then
                    image_url = [String].Format("http://video.golem.de/{0}", image_url)
                End If

                Dim path As String = copyBetween(format, "<url>", "</url>")
                match = [String].Format("http://video.golem.de/{0}", path)

                If m = "high" Then
                    Exit For
                End If
            Next

            If Not title = "" Then
                info.Title = title
            End If

            If ShowImage Then
                If Not image_url = "" Then
                    info.urlImage = image_url
                    info.Image = Tools.GetImage(image_url)
                End If
            End If

            If Not match = "" Then
                info.urlVideo = UrlDecode(match)
                Return info
            End If

            info.errInfo = ErrorMsg
            Return info
        Catch ex As Exception
            info.errInfo = "Excepion:" & ex.Message
            Return info
        End Try
    End Function

End Class
