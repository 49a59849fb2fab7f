' Resolves an anime page to a video URL. It follows an embedded iframe when one is present, then
' loads the XML config file named by a cnf='...' value. The config's filehd, file and html5
' entries are tried in that order until one passes EasyHttp.isValideVideoUrl, and each attempt is
' logged through addLogs. The image comes from the config, and so does the title when the page
' title was empty. Errors while reading the XML are swallowed by an inner Catch, so values found
' before the failure are kept and the run goes on.
Imports System.Web
Imports System.IO.Stream
Imports System.Xml
Imports System.Web.HttpUtility

Public Class anitube

    Public Shared Function getInfo(url As String) As VideoInfo
        Dim vInfo As VideoInfo = New VideoInfo()
        Try
            Dim str_page As String = EasyHttp.Send(url)

            Dim title As String = Tools.getTitle(str_page).Replace("- AniTube! Animes Online", "").Trim()

            vInfo.Title = title


            ' Without an iframe the original page is kept and searched for the config reference
            ' instead.
            Dim embededUrl As String = Tools.getUrl(Tools.regGet(str_page, "<iframe.*embed.*?</iframe>"))
            If embededUrl <> "" Then
                str_page = EasyHttp.Send(embededUrl)
            End If

            Dim urlConfig As String = Tools.getUrl(Tools.regGet(str_page, "cnf='.*?'"))

            'config file
            str_page = EasyHttp.Send(urlConfig)

            ' The logo address survives as the thumbnail only if reading the config fails before
            ' the image node is read.
            Dim urlImage As String = "http://static.cdn.anitu.be/images/anitube_logo.png"

            Dim urlVideo As String = ""

            Try
                Dim myDoc As New XmlDocument()
                myDoc.Load(Tools.GetStreamFromString(str_page))

                ' The array order sets the preference: the first type whose URL validates ends the
                ' loop.
                Dim videoTypes As String() = {"filehd", "file", "html5"}

                For Each videoType As String In videoTypes
                    If Not myDoc.SelectSingleNode("config")(videoType) Is Nothing Then
                        vInfo.addLogs("get video format: " & videoType)
                        ' If no type validates, urlVideo keeps the last URL that was tried and is
                        ' still returned. Example: an invalid filehd, a missing file and an
                        ' invalid html5 give the html5 URL.
                        urlVideo = myDoc.SelectSingleNode("config")(videoType).InnerText.Trim()

                        vInfo.addLogs("checking video format: " & urlVideo)
                        If EasyHttp.isValideVideoUrl(urlVideo) Then
                            vInfo.addLogs("   OK")
                            Exit For
                        Else
                            vInfo.addLogs("   Error")
                        End If
                    End If
                Next

                ' A missing image or title node throws here and is caught below, leaving the logo
                ' thumbnail and the page title in place.
                urlImage = myDoc.SelectSingleNode("config")("image").InnerText.Trim()
                If title = "" Then
                    title = Tools.RemoveInvalidChars(myDoc.SelectSingleNode("config")("title").InnerText.Trim())
                    vInfo.Title = title
                End If
            Catch ex As Exception

            End Try

            If GarvoVia.ShowImage Then
                If urlImage <> "" Then
                    vInfo.urlImage = urlImage
                    vInfo.Image = Tools.GetImage(urlImage)
                End If
            End If


            If urlVideo <> "" Then
                vInfo.urlVideo = Tools.UrlDecode(urlVideo)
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
