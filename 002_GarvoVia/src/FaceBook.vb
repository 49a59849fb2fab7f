' Extracts a video's title, thumbnail and address from the JSON held in the page's first
' [["params" block. GetInfo takes the page HTML from the shared info.ht cache when it is there,
' otherwise it downloads the page, and it hands the HTML to _real_extract. If extraction fails and
' the page holds a login form, GetInfo raises needLogin. It then retries once with whatever HTML a
' handler has stored for the same URL through info.addHashTable. The nested info class holds the
' login settings and the HTML cache that a login window works with.
Imports Newtonsoft.Json.Linq
Public Class FaceBook

    Public Shared Event needLogin(url As String)

    ''' <summary>
    ''' Returns True only when a params JSON object was found and parsed. Any exception, such as a
    ''' missing video_data entry, is swallowed and gives False.
    ''' </summary>
    Private Shared Function _real_extract(ByVal url As String, ByVal html As String, ByRef title As String, ByRef image_url As String, ByRef video_url As String) As Boolean
        Try
            Dim video_id As String = regGet(regGet(url, "v=\d+", True), "\d+", True)
            title = getTitle(html)

            If title = "" Then
                title = RemoveInvalidChars(RemoveHtmlTags(regGet(html, "<h2 class=""uiHeaderTitle"">([^<]*)</h2>", True)))
            End If


            ' With an id, the title becomes "facebook video - <id>" or "<title> - <id>". For
            ' example, id 4170872068027 and title Clip give "Clip - 4170872068027".
            If Not video_id Is Nothing AndAlso Not video_id = "" Then
                If title = "" Then
                    title = [String].Format("facebook video - {0}", video_id)
                Else
                    title = [String].Format("{0} - {1}", title, video_id)
                End If
            End If


            Dim data As String = UrlDecode(regGet(html, "\[\[""params"".*?\]", True).Replace("\u0025", "%"))
            ' Keeps the text from the first { to the last }, so only the JSON object is parsed and
            ' not the surrounding array text.
            data = regGet(data, "{.*}", True)

            If Not data = "" Then
                Dim tmp_json = Newtonsoft.Json.Linq.JObject.Parse(data)

                ' Only the first video_data entry is read, for the thumbnail and for both sources.
                image_url = tmp_json("video_data")(0)("thumbnail_src")

                Dim hd_url As String = tmp_json("video_data")(0)("hd_src")
                Dim sd_url As String = tmp_json("video_data")(0)("sd_src")

                ' The HD source wins over SD. If neither is set, video_url keeps the value passed
                ' in, yet True is still returned.
                If Not hd_url Is Nothing AndAlso Not hd_url = "" Then
                    video_url = hd_url
                Else
                    If Not sd_url Is Nothing AndAlso Not sd_url = "" Then
                        video_url = sd_url
                    End If
                End If
                Return True
            End If


        Catch ex As Exception
        End Try
        Return False
    End Function

    Public Shared Function GetInfo(ByVal Url As String) As VideoInfo
        Dim info As New VideoInfo()

        Try
            Dim html As String = ""
            ' HTML stored after a login is preferred, so the logged-in page is used instead of a
            ' fresh request.
            If FaceBook.info.ht IsNot Nothing AndAlso FaceBook.info.ht.ContainsKey(Url) Then
                html = CStr(FaceBook.info.ht(Url))
            Else
                html = EasyHttp.Send(Url, "", EasyHttp.HTTPMethod.GET, "", Nothing, "", "", "application/x-www-form-urlencoded")
            End If

            If html = "" Then
                info.errInfo = ErrorMsg
                Return info
            End If
            ' A response starting with Exception is passed on as the error text.
            If html.StartsWith("Exception") Then
                info.errInfo = html
                Return info
            End If


            Dim title As String = ""

            Dim vid As String = ""
            Dim image_url As String = ""
            Dim flag As Boolean = _real_extract(Url, html, title, image_url, vid)
            If Not flag Then
                Dim content As String = regGet(html, "<form(.*)id=""login_form""(.*)</form>", True)
                If content <> "" Then
                    ' Handlers run before RaiseEvent returns. A handler that stores the page
                    ' through info.addHashTable therefore makes it available to the second
                    ' extraction just below.
                    RaiseEvent needLogin(Url)

                    If FaceBook.info.ht IsNot Nothing AndAlso FaceBook.info.ht.ContainsKey(Url) Then
                        html = CStr(FaceBook.info.ht(Url))
                        _real_extract(Url, html, title, image_url, vid)
                    End If
                End If
            End If

            If ShowImage Then
                ' Image failures are swallowed, so the video address can still be returned.
                Try
                    If Not image_url = "" Then
                        info.urlImage = image_url
                        info.Image = Tools.GetImage(image_url)
                    End If
                Catch imageEx As Exception
                End Try
            End If

            If Not title = "" Then
                info.Title = title
            End If

            If Not vid = "" Then
                info.urlVideo = UrlDecode(vid)
                Return info
            End If

            info.errInfo = ErrorMsg
            Return info
        Catch ex As Exception
            info.errInfo = "Excepion:" & ex.Message
            Return info
        End Try
    End Function

    Public Class info
        Public Shared ReadOnly Property exampleUrl As String
            Get
                Return "https://www.facebook.com/photo.php?v=4170872068027"
            End Get
        End Property
        Public Shared Property loginUrl As String = "https://www.facebook.com/login.php"
        ''' <summary>
        ''' Returns the URL unchanged.
        ''' </summary>
        Public Shared Function getContentUrlFromUrl(ByVal url As String) As Object

            Return url

        End Function

        Public Shared ReadOnly Property loginWindowSize As Size
            Get
                Dim size As New Size(900, 500)

                Return size
            End Get
        End Property

        Public Shared Property loggedinSuccessFlag As String = "editaccount.php"

        ''' <summary>
        ''' Runs the extractor on raw HTML with an empty URL, so no id is added to a title. The
        ''' result stays empty when no HD or SD source is found.
        ''' </summary>
        Public Shared Function getVideoUrlFromHtml(ByVal html As String) As String
            Dim url As String

            url = ""
            Dim title As String = ""
            Dim image_url As String = ""
            FaceBook._real_extract("", html, title, image_url, url)

            Return url
        End Function

        Public Shared Property ht As Hashtable = Nothing
        ''' <summary>
        ''' Removes any earlier entry first, because Hashtable.Add throws on a duplicate key, so the
        ''' newest HTML for a URL always replaces the old one.
        ''' </summary>
        Public Shared Sub addHashTable(ByVal url As String, ByVal html As String)
            If ht Is Nothing Then
                ht = New Hashtable()
            End If

            If ht.ContainsKey(url) Then
                ht.Remove(url)
            End If

            ht.Add(url, html)
        End Sub
        Public Shared Property isLoggedIn As Boolean = False
    End Class
End Class
