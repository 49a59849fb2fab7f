Imports System.Windows.Forms
Public Class frmWebbrowser
    Implements EasyHook.IEntryPoint

    ''' <summary>
    ''' Raw rtmpdump lines from the helper, appended in arrival order and never cleared while the
    ''' form lives.
    ''' </summary>
    Private arr_rtmp_args As ArrayList

    ' Imports Windows API functions
    <Runtime.InteropServices.DllImport("Ws2_32.dll", EntryPoint:="recv")> _
    Private Shared Function recv(ByVal socketHandle As IntPtr, ByVal buf As IntPtr, ByVal count As Integer, ByVal socketFlags As Integer) As Integer
    End Function
    <Runtime.InteropServices.DllImport("kernel32.dll", EntryPoint:="FreeLibrary")> _
    Private Shared Function FreeLibrary(ByVal hModule As IntPtr) As Boolean
    End Function

    Private quick_start_url As String = ""
    Private quick_start_show_url As String = "help"
    Dim webbrowserHtml As String = ""
    Dim webbrowserTitle As String = ""
    Private Const RTMPPort As UShort = 1935
    Public Sub ActiveMe()
        Me.Show()
        Me.WindowState = FormWindowState.Normal
        Me.Activate()
        Me.Focus()
    End Sub
    Private Function getTitleFromRTMPUrl(url As String) As String
        Dim res As String = regGet(url, "-o\s.*").Replace("-o", "").Trim
        Try
            res = IO.Path.GetFileNameWithoutExtension(res)
        Catch ex As Exception

        End Try
        Return res
    End Function
    ''' <summary>
    ''' GetRandomFileName yields an 8.3 name, so dropping the dot leaves 11 random characters after
    ''' the "rtmp_video_" prefix.
    ''' </summary>
    Private Function getTitleFromRandom() As String
        Dim str As String = IO.Path.GetRandomFileName.Replace(".", "")
        Return "rtmp_video_" & str
    End Function
    Private Delegate Sub delegateDoSomething(ByVal ActionType As String, ByVal Args As Object)
    Dim DoSomething As New delegateDoSomething(AddressOf Do_Something)
    ''' <summary>
    ''' Runs on the UI thread through Invoke from OutputDataHandler; any exception is logged and the
    ''' line is dropped.
    ''' </summary>
    Private Sub Do_Something(ByVal ActionType As String, ByVal Args As Object)
        Try
            Select Case ActionType
                Case "add_to_download"
                    Dim str_args = Args.ToString
                    log(str_args, True)
                    Dim temp As String = ""

                    ' Name the download after the last path segment of the page URL plus a random
                    ' suffix, falling back to a random name alone when there is no page URL, the
                    ' segment is empty or the URI cannot be parsed.
                    Dim strUrl = GetRtmpPageUrl(str_args)
                    If strUrl <> "" Then
                        Try
                            strUrl = Tools.UrlDecode(strUrl)
                            Dim SourceUrl = New Uri(strUrl)
                            Dim fullName = Tools.RemoveInvalidChars(SourceUrl.Segments(SourceUrl.Segments.Length - 1))
                            If Not fullName = "" Then
                                temp = fullName & "-" & getTitleFromRandom()
                            Else
                                temp = getTitleFromRandom()
                            End If
                        Catch ex As Exception
                            temp = getTitleFromRandom()
                        End Try
                    Else
                        temp = getTitleFromRandom()
                    End If
                    If Not strUrl = "" Then
                        ' For URLs matching this watch-page pattern, only commands that contain
                        ' "ondemand?sessionid=" are queued; every other command from such a page
                        ' is skipped.
                        Dim isHuluPage = Tools.regGet(strUrl, "http://www.hulu.com/watch/\d+/\S+").Replace("""", "")
                        If Not isHuluPage = "" Then
                            If Not str_args.Contains("ondemand?sessionid=") Then
                                Return
                            End If
                        End If

                    End If

                    ' One fixed host in the command is swapped for a fixed address before the
                    ' command is queued and shown.
                    If str_args.Contains("rtmp://rtmp01.hddn.com/play") Then
                        str_args = str_args.Replace("rtmp://rtmp01.hddn.com/play", "rtmp://173.208.109.173/play")
                    End If

                    ' The whole rtmpdump command line is stored as the download source, with temp
                    ' as its name.
                    frmMain.tabDownload.Add2Download(GarvoVia.FromType.RTMP, temp, str_args, False)
                    If Config.RecordShowNotice Then
                        Dim fr As New frmFoundMedia(str_args)
                        fr.Show()
                    End If
            End Select
        Catch ex As Exception
            log(ex.ToString, True)
        End Try
    End Sub
    ''' <summary>
    ''' Builds the help page from the embedded template by filling its placeholders with localized
    ''' text, then writes it as help.html into the web resource folder. Errors are swallowed, so
    ''' quick_start_url stays "" if building the path fails.
    ''' </summary>
    Sub ChangeLanguageText()
        Try
            btnGo.Text = Lang.btnGo
            btnSupport.Text = Lang.menuHelp
            btnStop.Text = Lang.btnStop
            Me.Icon = My.Resources.logo
            Me.Text = App.Name

            Dim helpFilePath = IO.Path.Combine(Config.dirWebResource, "help.html")
            quick_start_url = GetURLFromFilePath(helpFilePath)
            Dim strHtmlHelpGet As String = GetStringFromStream(GetResource("html_help.txt"))
            Dim imgPath = GetURLFromFilePath(Config.dirWebResource)

            strHtmlHelpGet = strHtmlHelpGet.Replace("{ImagePath}", imgPath)
            strHtmlHelpGet = strHtmlHelpGet.Replace("{title}", Lang.downloadAdvancedRecorderTitle)
            strHtmlHelpGet = strHtmlHelpGet.Replace("{desc}", Lang.downloadAdvancedRecorderDesc)

            strHtmlHelpGet = strHtmlHelpGet.Replace("{step1}", Lang.downloadAdvancedRecorderStep1)
            strHtmlHelpGet = strHtmlHelpGet.Replace("{step2}", Lang.downloadAdvancedRecorderStep2).Replace("[#AppName#]", App.Name)
            strHtmlHelpGet = strHtmlHelpGet.Replace("{step3}", Lang.downloadAdvancedRecorderStep3)
            strHtmlHelpGet = strHtmlHelpGet.Replace("{step4}", Lang.downloadAdvancedRecorderStep4)
            IO.File.WriteAllText(helpFilePath, strHtmlHelpGet)

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' ChangeLanguageText must run before the Navigate below, because it is what sets
    ''' quick_start_url.
    ''' </summary>
    Private Sub frmRTMP_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try

            ' The helper's output events arrive on worker threads, and this turns off the
            ' cross-thread check for controls touched from them.
            Control.CheckForIllegalCrossThreadCalls = False
            ChangeLanguageText()

            arr_rtmp_args = New ArrayList
            RtmpProcess = New Process
            With RtmpProcess
                With .StartInfo
                    .FileName = IO.Path.Combine(Application.StartupPath, Func.RTMPSrv)
                    .UseShellExecute = False
                    .RedirectStandardOutput = True
                    .CreateNoWindow = True
                End With
                AddHandler .OutputDataReceived, AddressOf OutputDataHandler

                .Start()
                ' Reading only begins after Start; from then on each line fires OutputDataHandler
                ' on a thread-pool thread.
                .BeginOutputReadLine()
            End With

            wb.Navigate(quick_start_url)
            Dim dll_path = Environment.GetFolderPath(Environment.SpecialFolder.System) + "\ws2_32.dll"
            ' Loading ws2_32 first makes sure the module is present for GetProcAddress; the
            ' FreeLibrary below drops only this extra reference, and the hook stays installed.
            Dim hLib As IntPtr = EasyHook.NativeAPI.LoadLibrary(dll_path)
            Dim addr As IntPtr = EasyHook.LocalHook.GetProcAddress("Ws2_32.dll", "connect")

            CreateConnHook = EasyHook.LocalHook.Create( _
                                                addr, _
                                                New NativeMethodes.NativeSocketMethode.DConnect(AddressOf connect_Hooked), _
                                                Me)
            ' An exclusive ACL hooks every thread except those listed, and 0 stands for the
            ' current thread, so connects made from this thread skip connect_Hooked.
            CreateConnHook.ThreadACL.SetExclusiveACL(New Integer() {0})
            FreeLibrary(hLib)
        
        Catch ex As Exception
            log(ex.ToString, True)
        End Try
    End Sub
    ''' <summary>
    ''' The hook is disposed before the helper is killed, so no further connects are diverted once
    ''' the form starts tearing down.
    ''' </summary>
    Private Sub frmRTMP_Closing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            If CreateConnHook IsNot Nothing Then
                CreateConnHook.Dispose()
                CreateConnHook = Nothing
            End If
            If RtmpProcess IsNot Nothing Then
                If Not RtmpProcess.HasExited Then
                    RtmpProcess.Kill()
                End If
            End If

            ' Stops any remaining helper instances by name, in addition to the process this form
            ' started.
            Tools.Kill.RTMPSrv()
            frmMain.ActiveMe()
            frmMain.frmBrowser = Nothing
            MyBase.Dispose()
        Catch ex As Exception
            log(ex.ToString, True)
        End Try
    End Sub

    Dim RtmpProcess As Process = Nothing
    Private Sub OutputDataHandler(ByVal sendingProcess As Object, ByVal outLine As DataReceivedEventArgs)
        Try
            ' Data is Nothing when the output stream closes, so that final event is ignored.
            If Not String.IsNullOrEmpty(outLine.Data) Then
                Dim args = outLine.Data.ToString.Trim
                ' The match is case-insensitive, and only lines that are rtmpdump commands reach
                ' the download list; every other helper output is discarded.
                If args.ToLower.StartsWith("rtmpdump") Then
                    arr_rtmp_args.Add(args)
                    ' Invoke blocks this reader thread until Do_Something has finished on the UI
                    ' thread, so lines are queued one at a time in order.
                    Me.Invoke(DoSomething, "add_to_download", args)
                End If
            End If
        Catch ex As Exception
            log(ex.ToString, True)
        End Try
    End Sub
    ''' <summary>
    ''' For one particular host, replaces the play path with "mp4:" plus the page's player-src
    ''' attribute and replaces the -o file with "&lt;page title&gt;-&lt;time name&gt;.flv". For
    ''' example, with player-src="a/b" and -o "x.flv", "mp4:old" becomes "mp4:a/b" and "x.flv"
    ''' becomes "Title-&lt;time&gt;.flv". It relies on webbrowserHtml and webbrowserTitle from the
    ''' current page, and any other URL comes back unchanged.
    ''' </summary>
    Private Function getCorrectRTMPDUMPURL(url As String) As String
        If url.Contains("rtmp://rtmp.cgangs.com/vod") Then
            Dim fileName = Tools.RemoveInvalidChars(webbrowserTitle)
            Dim player_src = regGet(regGet(webbrowserHtml, "player-src="".*?"""), """.*?""").Replace("""", "").Trim
            Dim old_mp4 = regGet(url, """mp4:.*?""").Replace("""", "").Trim
            Dim new_mp4 As String = String.Format("mp4:{0}", player_src)
            Dim old_o = regGet(regGet(url, "-o\s"".*?"""), """.*?""").Replace("""", "").Trim
            Dim new_o As String = String.Format("{0}-{1}.flv", fileName, GetAutoNameFromTime(False))

            Dim cURL = url.Replace(old_mp4, new_mp4).Replace(old_o, new_o)
            Return cURL
        End If
        Return url
    End Function
    Dim CreateConnHook As EasyHook.LocalHook

    ''' <summary>
    ''' The lock serializes every hooked connect across threads, including the real connect call
    ''' inside it.
    ''' </summary>
    Private Function connect_Hooked(ByVal socketHandle As IntPtr, ByRef name As NativeMethodes.NativeSocketMethode.sockaddr, ByRef namelen As Integer) As Integer
        Try
            SyncLock GetType(frmWebbrowser)
                ' sin_port is in network byte order, so ntohs is needed before comparing it with
                ' 1935.
                If NativeMethodes.NativeSocketMethode.ntohs(name.sin_port) = 1935 Then
                    Dim s As String
                    s = Runtime.InteropServices.Marshal.PtrToStringAnsi(NativeMethodes.NativeSocketMethode.inet_ntoa(name.sin_addr)) + ":" + CStr(CUInt(NativeMethodes.NativeSocketMethode.ntohs(name.sin_port)))
                    name.sin_addr.sin_addr(0) = 127
                    name.sin_addr.sin_addr(1) = 0
                    name.sin_addr.sin_addr(2) = 0
                    name.sin_addr.sin_addr(3) = 1
                End If
                Return NativeMethodes.NativeSocketMethode.connect(socketHandle, name, namelen)
            End SyncLock

        Catch ex As Exception
            log(ex.ToString, True)
        End Try
    End Function
    Private Sub OpenWeb()
        Try
            ' Cleared on each navigation so getCorrectRTMPDUMPURL never reads HTML from the page
            ' that was open before.
            webbrowserHtml = ""
            Dim cUrl As String = txtURL.Text.Trim
            If Not cUrl = "" Then
                ' The typed alias "help" maps to the generated local help file.
                If cUrl = quick_start_show_url Then
                    cUrl = quick_start_url
                End If
                wb.Navigate(cUrl)
            End If
        Catch ex As Exception
            log(ex.ToString, True)
        End Try
    End Sub

    Private Sub btnGo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGo.Click
        OpenWeb()
    End Sub
    Private Sub txtURL_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtURL.KeyDown
        If e.KeyCode = Keys.Enter Then
            OpenWeb()
        End If
    End Sub
    Private Sub btnSupport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSupport.Click
        txtURL.Text = "help"
        OpenWeb()
    End Sub
    Private Sub btnBackward_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBackward.Click
        If wb.CanGoBack Then
            wb.GoBack()
        End If
    End Sub

    Private Sub btnForward_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnForward.Click
        If wb.CanGoForward Then
            wb.GoForward()
        End If
    End Sub

    Private Sub btnRefresh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        wb.Refresh()
    End Sub

    Private Sub btnStop_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnStop.Click
        wb.Stop()
    End Sub
    Private Sub wb_DocumentCompleted(ByVal sender As Object, ByVal e As System.Windows.Forms.WebBrowserDocumentCompletedEventArgs) Handles wb.DocumentCompleted
        ' Keeps the loaded HTML for getCorrectRTMPDUMPURL, which reads player-src from it.
        webbrowserHtml = wb.DocumentText
    End Sub
    Private Sub WebBrowserNavigatingEvent(ByVal sender As Object, ByVal e As System.Windows.Forms.WebBrowserNavigatingEventArgs) Handles wb.Navigating
        btnRefresh.Enabled = True
    End Sub
    Private Sub WebBrowserStatusTextChanged(sender As Object, e As EventArgs) Handles wb.StatusTextChanged
        wbStatusText.Text = wb.StatusText
    End Sub
    Private Sub WebBrowserCanGoBackChangedEvent(sender As Object, e As EventArgs) Handles wb.CanGoBackChanged
        btnBackward.Enabled = wb.CanGoBack
    End Sub
    Private Sub WebBrowserCanGoForwardChangedEvent(sender As Object, e As EventArgs) Handles wb.CanGoForwardChanged
        btnForward.Enabled = wb.CanGoForward
    End Sub
    Private Sub WebBrowserDocumentTitleChanged(sender As Object, e As EventArgs) Handles wb.DocumentTitleChanged
        Try
            Dim title = wb.DocumentTitle.Trim
            If title = "" Then
                title = App.Name
            End If
            Me.Text = title
            ' The address box shows the alias "help" in place of the local help file URL; if
            ' wb.Url is Nothing, the exception is swallowed and the title is not stored.
            If wb.Url.ToString <> quick_start_url Then
                txtURL.Text = wb.Url.ToString
            Else
                txtURL.Text = quick_start_show_url
            End If

            webbrowserTitle = title
        Catch ex As Exception

        End Try
    End Sub

    Private Sub btnClearCache_Click(sender As Object, e As EventArgs) Handles btnClearCache.Click
        Try
            ' Clears WinINET cache entries; any failure is ignored.
            Fiddler.WinINETCache.ClearCacheItems(True, True)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub btnViewCache_Click(sender As Object, e As EventArgs) Handles btnViewCache.Click
        Try
            ' Opens the Internet cache folder for the current user.
            OpenFolder(Environment.GetFolderPath(Environment.SpecialFolder.InternetCache))
        Catch ex As Exception
            log(ex.ToString, True)
        End Try
    End Sub
End Class
