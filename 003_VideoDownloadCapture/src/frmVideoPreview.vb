' Shows a preview window for a chosen video search result: an embedded browser plays the video and
' lists related videos, and a button queues the video being played for download. On load, a
' placeholder page is shown and a worker thread fetches the related-videos page or feed through a
' shared URL-to-HTML cache. The worker hands the result back to the UI thread through Invoke and
' Do_Something, which fills HTML templates from resources and navigates the browser to a temp
' file. CurrentYouTubeEntry must be set before the form loads. The page can update the played
' video through ShowCurrentVideoID.
Imports System.IO
Imports System.Xml
Imports System.Text
Imports GarvoVia

''' <summary>
''' COM visibility is required because the form is assigned as the browser's ObjectForScripting on
''' load, so page script can call its public members.
''' </summary>
<System.Runtime.InteropServices.ComVisibleAttribute(True), System.Security.Permissions.PermissionSetAttribute(System.Security.Permissions.SecurityAction.Demand, Name:="FullTrust")> _
Public Class frmVideoPreview

#Region "Member Varibles"
    Public Declare Function ReleaseCapture Lib "user32.dll" () As Boolean
    Public Declare Function SendMessage Lib "user32.dll" Alias "SendMessage" _
            (ByVal hwnd As IntPtr, ByVal wMsg As Integer, ByVal wParam As Integer, _
             ByVal lParam As Integer) As Boolean
    Const WM_SYSCOMMAND As Integer = &H112
#End Region

    Public Sub ChangeLanguageText()
        Try
            btnClose.Title = Lang.btnClose
            btnDownloadThisVideo.Title = Lang.btnAddToDownload

            ' Right-aligns both buttons with 10-pixel gaps. For example, with a form width of 800
            ' and a close button width of 60, Close sits at 730. A 120-wide download button then
            ' sits at 600.
            btnClose.Left = Me.Width - btnClose.Width - 10
            btnDownloadThisVideo.Left = btnClose.Left - btnDownloadThisVideo.Width - 10
        Catch ex As Exception
            log(ex.ToString, True)
        End Try
    End Sub

    ''' <summary>
    ''' Returns the cached HTML for a URL and fetches it again when there is none or when the cached
    ''' text is an error marker. Whatever comes back, including a new error string, is written into
    ''' the shared table. The next call for that URL will then retry a stored failure.
    ''' </summary>
    Private Function GetHtmlFromCache(ByVal url As String) As String
        Dim html As String = ""
        Dim MyDictionaryEnumerator As IDictionaryEnumerator
        Dim DE As DictionaryEntry
        ' The key is found by scanning every entry and comparing each key to the URL, not by a
        ' direct lookup.
        MyDictionaryEnumerator = Func.CacheUrlHtmlHashtable.GetEnumerator()
        While MyDictionaryEnumerator.MoveNext()
            DE = MyDictionaryEnumerator.Current
            If DE.Key = url Then
                html = DE.Value
                Exit While
            End If
        End While

        If (html = "" Or html.StartsWith("Exception:")) Or html.StartsWith("Error:") Then
            html = EasyHttp.Send(url, "", EasyHttp.HTTPMethod.HTTP_GET, "")
        End If

        If Not Func.CacheUrlHtmlHashtable.ContainsKey(url) Then
            Func.CacheUrlHtmlHashtable.Add(url, html)
        Else
            Func.CacheUrlHtmlHashtable(url) = html
        End If

        Return html
    End Function

   
    ''' <summary>
    ''' Releasing the mouse capture first lets the system command sent to this window take over the
    ''' mouse drag.
    ''' </summary>
    Private Sub btnResize_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ReleaseCapture()
        SendMessage(Me.Handle, WM_SYSCOMMAND, &HF008, 0)
    End Sub

    Public Property CurrentYouTubeEntry As SearchInfo.VideoEntry

    Public Property CurrentPlayVideoID As String = ""

    Public Property CurrentPlayVideoTitle As String = ""

    Private Shared Function EncodeHtml(ByVal value As Object) As String
        Return System.Net.WebUtility.HtmlEncode(Convert.ToString(value))
    End Function

    ''' <summary>
    ''' Marshals work from the LoadHTML worker thread onto the UI thread. ActionType selects the
    ''' branch, and Args carries the HTML or error text.
    ''' </summary>
    Private Delegate Sub delegateDoSomething(ByVal ActionType As String, ByVal Args As Object)

    Dim DoSomething As New delegateDoSomething(AddressOf Do_Something)

    ''' <summary>
    ''' Runs on the UI thread via Invoke; exceptions here are logged.
    ''' </summary>
    Private Sub Do_Something(ByVal ActionType As String, ByVal Args As Object)
        Try
            Select Case ActionType
                Case "show_error_message"
                    Dim message As String = Args.ToString
                    ' The message is HTML-encoded before it replaces {error} in the error page
                    ' template.
                    Dim tmp As String = GetStringFromStream(GetResource("preview_error.txt")).Replace("{error}", EncodeHtml(message))
                    wb.DocumentStream = GetStreamFromString(tmp)
                    MsgBox.Show(message, MsgboxType.Critical, False)
                Case "show_loading_window"

                Case "close_loading_window"

                Case "load_html"
                    Dim strHTML As String = Args.ToString
                    Dim tmpSearchHTML As String = ""
                    Dim strObjectHTML As String = ""

                    ' The resource XML holds one player embed template per site, and the site of
                    ' the current entry picks which one is used.
                    Dim doc As New XmlDocument
                    doc.Load(GetResource("swfObject.xml"))
                    Dim rootNode = doc.SelectSingleNode("/Zenvitor")
                    Dim items As New StringBuilder
                    Select Case Me.CurrentYouTubeEntry.Website
                        Case SearchInfo.SearchFrom.YouTube
                            strObjectHTML = rootNode("youtube").InnerText.Trim
                            ' Each parsed entry becomes one list item whose vid attribute holds
                            ' the video ID. View count text is added only when statistics are
                            ' present and not empty.
                            Dim tmpSearchInfo = GarvoVia.VideoSearch.ParseYouTubeDataJson(strHTML)
                            If tmpSearchInfo IsNot Nothing AndAlso tmpSearchInfo.Entrys IsNot Nothing Then
                                For Each tmpEntry In tmpSearchInfo.Entrys
                                    Dim tmpViewCount As String = ""
                                    If tmpEntry.Statistics IsNot Nothing AndAlso tmpEntry.Statistics.viewCount <> "" Then
                                        tmpViewCount = " views: " + tmpEntry.Statistics.viewCount
                                    End If

                                    items.Append(String.Format("<li><a href=""javascript:void(0);"" vid=""{0}"" title=""{2}""><img src=""{1}"" title=""{3} | {2}""/></a><div class=""duration"">{3}{4}</div></li>", EncodeHtml(tmpEntry.VideoID), EncodeHtml(tmpEntry.ImageURL), EncodeHtml(tmpEntry.Title), EncodeHtml(tmpEntry.Duration), EncodeHtml(tmpViewCount)))
                                Next
                            End If

                        Case SearchInfo.SearchFrom.RedTube
                            strObjectHTML = rootNode("redtube").InnerText.Trim
                            ' Each thumbnail block is cut from the page HTML by regex. Title, a 5
                            ' to 10 digit ID, the image URL and a duration such as 12:34 are then
                            ' extracted from that block.
                            Dim tmpList As ArrayList = regGetAll(strHTML, "<div class=""videoThumbLink"">[\s\S]+?</li>")
                            For Each tmp As String In tmpList
                                Dim imgSrc As String = getUrl(regGet(tmp, "\ssrc=""http://.*?.jpg""")).Trim
                                Dim strLink As String = regGet(tmp, "<a\s+title=.*?</a>")
                                Dim title As String = regGet(strLink, "title="".*?""").Replace("title=", "").Replace("""", "").Trim
                                Dim vId As String = regGet(regGet(strLink, """/\d{5,10}"""), "\d{5,10}")
                                Dim duration As String = regGet(tmp, "\d+:[\d\:]+")
                                Dim starList = regGetAll(tmp, "star_\d.gif")
                                Dim rating As String = ""
                                Dim ratingNumber As Integer = 0
                                ' The rating is the sum of the first digit in each star image
                                ' name. For example, three star_1.gif matches and one star_0.gif
                                ' match give 3, producing " rating: 3". A total of 0 leaves the
                                ' rating empty.
                                For Each tmpStar As String In starList
                                    Dim num As String = regGet(tmpStar, "\d") 'only get the 1st character
                                    If IsNumeric(num) Then
                                        ratingNumber += num
                                    End If
                                Next
                                If ratingNumber > 0 Then
                                    rating = " rating: " & ratingNumber
                                End If

                                items.Append(String.Format("<li><a href=""javascript:void(0);"" vid=""{0}"" title=""{2}""><img src=""{1}"" title=""{3} | {2}""/></a><div class=""duration"">{3}{4}</div></li>", EncodeHtml(vId), EncodeHtml(imgSrc), EncodeHtml(title), EncodeHtml(duration), EncodeHtml(rating)))
                            Next
                    End Select
                    ' Both the page placeholders and the embed template receive the same size: 842
                    ' by 480.
                    Dim width As Integer = 856 - 14
                    Dim height As Integer = 480
                    tmpSearchHTML = GetStringFromStream(GetResource("player.html"))
                    tmpSearchHTML = tmpSearchHTML.Replace("{video_items}", items.ToString)
                    tmpSearchHTML = tmpSearchHTML.Replace("{init_video_title}", EncodeHtml(CurrentYouTubeEntry.Title.Trim))
                    ' The {video_object} slot gets the embed template before its {width}, {height}
                    ' and {video_id} placeholders are filled, so the page keeps an unfilled copy.
                    ' Only {init_video_object} receives the filled copy for the current video.
                    tmpSearchHTML = tmpSearchHTML.Replace("{video_object}", strObjectHTML)
                    tmpSearchHTML = tmpSearchHTML.Replace("{video_width}", width)
                    tmpSearchHTML = tmpSearchHTML.Replace("{video_height}", height)

                    strObjectHTML = strObjectHTML.Replace("{width}", width)
                    strObjectHTML = strObjectHTML.Replace("{height}", height)
                    strObjectHTML = strObjectHTML.Replace("{video_id}", EncodeHtml(CurrentYouTubeEntry.VideoID))

                    tmpSearchHTML = tmpSearchHTML.Replace("{init_video_object}", strObjectHTML)

                    ' The page is written to a randomly named file in the temp folder and loaded
                    ' by navigating to it, rather than being assigned as a document stream.
                    Dim tmpPlayerPath As String = Path.Combine(Config.dirTemp, Path.GetRandomFileName & ".html")

                    File.WriteAllText(tmpPlayerPath, tmpSearchHTML)
                    wb.Navigate(tmpPlayerPath)
            End Select

        Catch ex As Exception
            log(ex.ToString, True)
        End Try
    End Sub

    ''' <summary>
    ''' Runs on a background thread started by the Load handler. Every change to a control goes
    ''' through Invoke, and nothing happens when no entry was set.
    ''' </summary>
    Private Sub LoadHTML()
        Try
            If Me.CurrentYouTubeEntry IsNot Nothing Then
                Me.Invoke(New MethodInvoker(Sub() Me.Text = Me.CurrentYouTubeEntry.Title))
                Me.Invoke(New MethodInvoker(Sub() Commform1.Title = Me.CurrentYouTubeEntry.Title))

                Me.CurrentPlayVideoID = CurrentYouTubeEntry.VideoID
                Me.CurrentPlayVideoTitle = CurrentYouTubeEntry.Title

                Dim relatedURL As String = CurrentYouTubeEntry.RelatedURL
                ' YouTube entries without a related URL get one built from the video ID; other
                ' sites keep the empty value.
                If String.IsNullOrEmpty(relatedURL) AndAlso Me.CurrentYouTubeEntry.Website = SearchInfo.SearchFrom.YouTube Then
                    relatedURL = VideoSearch.BuildYouTubeRelatedUrl(Me.CurrentYouTubeEntry.VideoID)
                End If

                If relatedURL <> "" Then
                    Dim html As String = GetHtmlFromCache(relatedURL)
                    ' The same error test used by the cache decides whether the error page or the
                    ' player page is shown.
                    If (html = "" Or html.StartsWith("Exception:")) Or html.StartsWith("Error:") Then
                        Me.Invoke(DoSomething, "show_error_message", html)
                    Else
                        Me.Invoke(DoSomething, "load_html", html)
                    End If
                Else
                    ' With no related URL, the player page is still built, using empty input for
                    ' the related list.
                    Me.Invoke(DoSomething, "load_html", "")
                End If
            End If
        Catch ex As Exception
            log(ex.ToString, True)
        End Try
    End Sub

    Private Sub frmYouTubePlayer_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Must be set before any page loads so that script in the player page can reach this
            ' form's public members.
            wb.ObjectForScripting = Me

            Dim strHTML As String = GetStringFromStream(GetResource("init_web_page.html"))

            Dim skinFullPath As String = GetURLFromFilePath(Config.dirWebResource)
            strHTML = strHTML.Replace("{ImagePath}", skinFullPath)
            wb.DocumentStream = GetStreamFromString(strHTML)

            ' The fetch runs off the UI thread so the form can show the placeholder page while the
            ' network request is made.
            Dim tdPreviewVideo As New System.Threading.Thread(AddressOf LoadHTML)
            tdPreviewVideo.Start()

            ChangeLanguageText()

        Catch ex As Exception
            log(ex.ToString, True)
        End Try
    End Sub

    
    Private Sub btnClose_MyClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.MyClick
        Try
            Me.Close()
        Catch ex As Exception
            log(ex.ToString, True)
        End Try
    End Sub

    ''' <summary>
    ''' Called when another video is chosen in the page. It updates the ID and title that the
    ''' download button uses, and both window captions.
    ''' </summary>
    Public Sub ShowCurrentVideoID(ByVal vid As String, ByVal vtitle As String)
        Me.CurrentPlayVideoID = vid
        Me.CurrentPlayVideoTitle = vtitle
        Me.Text = vtitle
        Commform1.Title = Me.Text
    End Sub

    Private Sub btnDownloadThisVideo_MyClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDownloadThisVideo.MyClick
        Try
            Dim url As String = ""
            ' The URL is built from the currently played ID, which may differ from the original
            ' entry after ShowCurrentVideoID. Any other site leaves the URL empty.
            Select Case Me.CurrentYouTubeEntry.Website
                Case SearchInfo.SearchFrom.RedTube
                    url = "http://www.redtube.com/" & Me.CurrentPlayVideoID
                Case SearchInfo.SearchFrom.YouTube
                    url = "http://www.youtube.com/watch?v=" + Me.CurrentPlayVideoID
            End Select
            With frmMain.tabDownload
                ' Queues the video in the main form's download tab under the currently played
                ' title.
                .Add2Download(FromType.VideoWebiste, Me.CurrentPlayVideoTitle, url, False)
            End With
        Catch ex As Exception
            log(ex.ToString, True)
        End Try
    End Sub

End Class
