Imports System.Web
Imports System.IO.Stream
Imports System.Web.HttpUtility

''' <summary>
''' Pulls a 4 to 10 digit ID from the URL and reads the title from the page. It then queries a
''' details handler for that ID and takes the preview and flv values from its URL-decoded,
''' ampersand-separated response. When there is no ID, or the details request returns nothing,
''' VideoInfo comes back with no error set.
''' </summary>
Module aniBoom
    Function getInfo(url As String) As VideoInfo
        Dim vInfo As VideoInfo = New VideoInfo()
        Try
            Dim vId As String = Tools.regGet(url, "\d{4,10}")
            If vId = "" Then
                Return vInfo
            End If
            Dim pageSource As String = EasyHttp.Send(url)
            If pageSource = "" Then
                vInfo.errInfo = ErrorMsg
                Return vInfo
            End If

            If pageSource.StartsWith("Exception") Then
                vInfo.errInfo = pageSource
                Return vInfo
            End If

            Dim title As String = Tools.getTitle(pageSource)

            If title <> "" Then
                vInfo.Title = title
            End If

            Dim url_info As String = String.Format("http://www.aniboom.com/animations/player/handlers/animationDetails.aspx?mode=&movieid={0}", vId)
            pageSource = EasyHttp.Send(url_info)
            If pageSource <> "" Then
                ' Decoding the whole response first turns escaped characters back into literals,
                ' so the "http" and "&" markers used below can match.
                pageSource = Tools.UrlDecode(pageSource)
            Else
                Return vInfo
            End If

            ' regGet grabs the text from "preview=http" up to the first "&", and copyBetween then
            ' strips both markers, leaving only the value.
            Dim urlImage As String = Tools.copyBetween(Tools.regGet(pageSource, "preview=http.*?&"), "preview=", "&")
            If GarvoVia.ShowImage Then
                If urlImage <> "" Then
                    vInfo.urlImage = urlImage
                    vInfo.Image = Tools.GetImage(urlImage)
                End If
            End If

            Dim urlVideo As String = Tools.copyBetween(Tools.regGet(pageSource, "flv=http.*?&"), "flv=", "&")
            If urlVideo <> "" Then
                ' This is a second decode, on top of the one already applied to the whole
                ' response.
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
End Module
