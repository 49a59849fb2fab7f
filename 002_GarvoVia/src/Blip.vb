' Resolves a video page URL to a direct media URL using two requests. The first fetches the page
' for its title, a numeric post ID and an optional thumbnail. The second fetches a per-ID RSS feed
' and takes the first quoted http URL found on a media:content line. Failures are reported through
' errInfo rather than thrown, and an empty response or one starting with "Exception" stops the run
' early.
Imports System.Web
Imports System.IO.Stream
Imports System.Web.HttpUtility
Module Blip
    Function getInfo(url As String) As VideoInfo
        Dim vInfo As VideoInfo = New VideoInfo()
        Try
            Dim strPage As String = EasyHttp.Send(url)
            If strPage = "" Then
                vInfo.errInfo = ErrorMsg
                Return vInfo
            End If
            If strPage.StartsWith("Exception") Then
                vInfo.errInfo = strPage
                Return vInfo
            End If

            Dim title As String = Tools.getTitle(strPage)
            If title <> "" Then
                vInfo.Title = title
            End If

            ' The inner match isolates the data-posts-id attribute, so the outer \d+ can only take
            ' digits from that attribute and not from elsewhere on the page.
            Dim video_id As String = Tools.regGet(Tools.regGet(strPage, "data-posts-id=""\d+"""), "\d+")

            If video_id = "" Then
                ' When the page has no such attribute, the ID falls back to a 5 to 20 character
                ' run matched from the URL itself.
                video_id = Tools.regGet(url, "[\d+]{5,20}")
            End If

            ' Without an ID the feed URL cannot be built, so VideoInfo comes back with no errInfo
            ' set: the caller gets an empty result rather than an error.
            If video_id = "" Then
                Return vInfo
            End If


            If GarvoVia.ShowImage Then
                Dim urlImage As String = Tools.getUrl(Tools.regGet(strPage, "property=""og:image"".*"""))
                If urlImage <> "" Then
                    vInfo.urlImage = urlImage
                    vInfo.Image = Tools.GetImage(urlImage)
                End If
            End If

            Dim api_url As String = String.Format("http://blip.tv/rss/flash/{0}", video_id)
            strPage = EasyHttp.Send(api_url)
            If strPage = "" Then
                vInfo.errInfo = ErrorMsg
                Return vInfo
            End If
            If strPage.StartsWith("Exception") Then
                vInfo.errInfo = strPage
                Return vInfo
            End If

            Dim urlVideo As String = ""

            Dim arrMedia As ArrayList = Tools.regGetAll(strPage, "<media:content.*")

            If arrMedia.Count = 0 Then
                Return vInfo
            End If
            ' Entries are checked in order and the loop stops at the first one that yields a
            ' quoted http URL, with its quotes stripped; later media entries are never considered.
            For Each cMedia As String In arrMedia
                Dim url1 As String = Tools.regGet(cMedia, """http.*?""").Replace("""", "").Trim()
                If url1 <> "" Then
                    urlVideo = url1

                    Exit For
                End If
            Next

            If urlVideo <> "" Then
                vInfo.urlVideo = urlVideo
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
