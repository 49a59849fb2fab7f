''' <summary>
''' Helpers the whole program calls unqualified or as Tools.X: the log, messages, links, files, text and
''' colour conversions. Text helpers that GarvoVia has hand on to GarvoVia.Tools.
''' </summary>
Partial Public Module Tools

    ''' <summary>Appends a line to the program log (Config.filelog); with showTime the line starts with the time.</summary>
    Public Sub log(ByVal message As String, Optional ByVal showTime As Boolean = True)
        Try
            Dim line = If(showTime, Now.ToString("yyyy-MM-dd HH:mm:ss.fff") & "  ", "") & message
            Debug.WriteLine(line)
            SyncLock logLock
                IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(Config.filelog))
                IO.File.AppendAllText(Config.filelog, line & Environment.NewLine)
            End SyncLock
        Catch
        End Try
    End Sub
    Private ReadOnly logLock As New Object

#Region " Messages "
    ''' <summary>The program's message box: MsgBox.Show(text, type, topMost).</summary>
    Public Class MessageBoxEx
        Public Function Show(ByVal text As String, ByVal type As MsgboxType, Optional ByVal topMost As Boolean = False) As DialogResult
            Dim owner As New Form With {.TopMost = topMost}
            Try
                Select Case type
                    Case MsgboxType.Query
                        Return MessageBox.Show(owner, text, App.Name, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                    Case MsgboxType.Information
                        Return MessageBox.Show(owner, text, App.Name, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Case Else
                        Return MessageBox.Show(owner, text, App.Name, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Select
            Finally
                owner.Dispose()
            End Try
        End Function
    End Class
    Private ReadOnly m_msgBox As New MessageBoxEx

    Public Function MsgBox() As MessageBoxEx
        Return m_msgBox
    End Function

    ''' <summary>Visual Basic's MsgBox, for the callers that use its form.</summary>
    Public Function MsgBox(ByVal prompt As Object, Optional ByVal buttons As MsgBoxStyle = MsgBoxStyle.OkOnly, Optional ByVal title As Object = Nothing) As MsgBoxResult
        Return Interaction.MsgBox(prompt, buttons, title)
    End Function

    Public Class PlaySound
        Public Shared Sub Question()
            Media.SystemSounds.Question.Play()
        End Sub
        Public Shared Sub Critical()
            Media.SystemSounds.Hand.Play()
        End Sub
    End Class
#End Region

#Region " Links, folders and processes "
    Public Sub OpenWebsite(ByVal url As String)
        Try
            Process.Start(url)
        Catch ex As Exception
            log(url & ": " & ex.Message, True)
        End Try
    End Sub

    Public Sub Buy()
        OpenWebsite(App.WebBuy)
    End Sub

    Public Sub OpenFolder(ByVal folder As String)
        OpenWebsite(folder)
    End Sub

    Public Sub OpenSystemAudioControlPanl()
        OpenWebsite("mmsys.cpl")
    End Sub

    Public Class Kill
        ''' <summary>Ends the RTMP capture server (Func.RTMPSrv) if it runs.</summary>
        Public Shared Sub RTMPSrv()
            For Each p In Process.GetProcessesByName(IO.Path.GetFileNameWithoutExtension(Func.RTMPSrv)).Concat(Process.GetProcessesByName(Func.RTMPSrv))
                Try
                    p.Kill()
                Catch ex As Exception
                    log(ex.Message, True)
                End Try
            Next
        End Sub
    End Class

    Public Class Proxy
        ''' <summary>Logs the proxy that web requests take now (the video detector checks it is the local one). A
        ''' Firefox profile that sets its own proxy (network.proxy.type other than 5, "use system proxy settings")
        ''' bypasses the detector, so the Firefox instructions are shown.</summary>
        Public Shared Sub CheckProxySetting()
            Try
                Dim probe As New Uri("http://www.example.com/")
                log("Proxy for web requests: " & Net.WebRequest.DefaultWebProxy.GetProxy(probe).ToString, True)
                For Each profiles In {IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "Mozilla", "Firefox", "Profiles"),
                                      IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), ".mozilla", "firefox")}
                    If Not IO.Directory.Exists(profiles) Then Continue For
                    For Each prefs In IO.Directory.GetDirectories(profiles).Select(Function(d) IO.Path.Combine(d, "prefs.js")).Where(AddressOf IO.File.Exists)
                        Dim type = Text.RegularExpressions.Regex.Match(IO.File.ReadAllText(prefs), "user_pref\(""network\.proxy\.type"",\s*(\d+)\)")
                        If type.Success AndAlso type.Groups(1).Value <> "5" Then
                            frmFirefoxConfigurationInstructions.Show()
                            Exit Sub
                        End If
                    Next
                Next
            Catch ex As Exception
                log(ex.Message, True)
            End Try
        End Sub
    End Class

    Public Class Shadow
        Private Declare Function GetClassLong Lib "user32" Alias "GetClassLongA" (ByVal hwnd As IntPtr, ByVal nIndex As Integer) As Integer
        Private Declare Function SetClassLong Lib "user32" Alias "SetClassLongA" (ByVal hwnd As IntPtr, ByVal nIndex As Integer, ByVal dwNewLong As Integer) As Integer
        Private Const GCL_STYLE As Integer = -26
        Private Const CS_DROPSHADOW As Integer = &H20000

        ''' <summary>Takes the drop shadow off a window's class; where user32 is absent the window keeps its look.</summary>
        Public Shared Sub CancelShadow(ByVal hwnd As IntPtr)
            Try
                SetClassLong(hwnd, GCL_STYLE, GetClassLong(hwnd, GCL_STYLE) And Not CS_DROPSHADOW)
            Catch ex As Exception
                log(ex.Message, True)
            End Try
        End Sub
    End Class
#End Region

#Region " Files "
    ''' <summary>The folder path ending with a separator; the folder is made if it is missing.</summary>
    Public Function CheckFolderPath(ByVal folder As String) As String
        If Not (folder.EndsWith("\") OrElse folder.EndsWith("/")) Then folder &= IO.Path.DirectorySeparatorChar
        Try
            IO.Directory.CreateDirectory(folder)
        Catch ex As Exception
            log(ex.Message, True)
        End Try
        Return folder
    End Function

    Public Function getStringFromFile(ByVal fileName As String) As String
        If IO.File.Exists(fileName) Then Return IO.File.ReadAllText(fileName)
        Return ""
    End Function

    Public Sub writeStringToile(ByVal fileName As String, ByVal content As String)
        IO.File.WriteAllText(fileName, content)
    End Sub

    ''' <summary>A file embedded in the program as VideoDownloadCapture.fileName, or Nothing.</summary>
    Public Function GetResource(ByVal fileName As String) As IO.Stream
        Return GetType(Tools).Assembly.GetManifestResourceStream("VideoDownloadCapture." & fileName)
    End Function
    Public Function GetStreamFromString(ByVal content As String) As IO.Stream
        Return GarvoVia.Tools.GetStreamFromString(content)
    End Function
    Public Function GetStringFromStream(ByVal stream As IO.Stream) As String
        Return GarvoVia.Tools.GetStringFromStream(stream)
    End Function

    Public Function GetURLFromFilePath(ByVal path As String) As String
        Return New Uri(IO.Path.GetFullPath(path)).AbsoluteUri
    End Function
#End Region

#Region " Text "
    Public Function IsValidEmail(ByVal email As String, ByVal maxLength As Integer) As Boolean
        Return email.Length <= maxLength AndAlso Text.RegularExpressions.Regex.IsMatch(email, "^[^@\s]+@[^@\s]+\.[^@\s]+$")
    End Function

    Public Function XMLEncode(ByVal text As String) As String
        Return Security.SecurityElement.Escape(text)
    End Function

    Public Function XMLDecode(ByVal text As String) As String
        Return Net.WebUtility.HtmlDecode(text)
    End Function

    ''' <summary>The page URL (-p/--pageUrl) of an rtmpdump command line, or "".</summary>
    Public Function GetRtmpPageUrl(ByVal rtmpdumpArgs As String) As String
        Return Text.RegularExpressions.Regex.Match(rtmpdumpArgs, "(?:-p|--pageUrl)\s+""?([^""\s]+)").Groups(1).Value
    End Function

    Public Function Enc(ByVal strSource As String, Optional ByVal Code As Short = 32) As String
        Return GarvoVia.Tools.Enc(strSource, Code)
    End Function
    Public Function HtmlDecode(ByVal content As String) As String
        Return GarvoVia.Tools.HtmlDecode(content)
    End Function
    Public Function UrlDecode(ByVal url As String) As String
        Return GarvoVia.Tools.UrlDecode(url)
    End Function
    Public Function RemoveInvalidChars(ByVal str As String) As String
        Return GarvoVia.Tools.RemoveInvalidChars(str)
    End Function
    Public Function GetAutoNameFromTime(Optional ByVal ShowMillisecond As Boolean = False) As String
        Return GarvoVia.Tools.GetAutoNameFromTime(ShowMillisecond)
    End Function
    Public Function FormatSizeFromByte(ByVal size As Double, Optional ByVal decimals As Integer = 2) As String
        Return GarvoVia.Tools.FormatSizeFromByte(size, decimals)
    End Function
    Public Function FormatTimeFromSecondsToHHMMSS(ByVal seconds As Double, Optional ByVal mmss As Boolean = False) As String
        Return GarvoVia.Tools.FormatTimeFromSecondsToHHMMSS(seconds, mmss)
    End Function
    Public Function FormatTimeFromHHMMSSToSeconds(ByVal duration As String) As Integer
        Return GarvoVia.Tools.FormatTimeFromString(duration)
    End Function
    Public Function getUrl(ByVal content As String) As String
        Return GarvoVia.Tools.getUrl(content)
    End Function
    Public Function regGet(ByVal content As String, ByVal regexp As String, Optional ByVal IgnoreCase As Boolean = True) As String
        Return GarvoVia.Tools.regGet(content, regexp, IgnoreCase)
    End Function
    Public Function regGetAll(ByVal content As String, ByVal regexp As String) As ArrayList
        Return GarvoVia.Tools.regGetAll(content, regexp)
    End Function
    Public Function GetImageFromUrl(ByVal url As String) As Image
        Return GarvoVia.Tools.GetImage(url)
    End Function
#End Region

#Region " Colours "
    Public Function Color2UInteger(ByVal c As Color) As UInteger
        Return BitConverter.ToUInt32(BitConverter.GetBytes(c.ToArgb()), 0)
    End Function

    Public Function UInteger2Color(ByVal value As UInteger) As Color
        Return Color.FromArgb(BitConverter.ToInt32(BitConverter.GetBytes(value), 0))
    End Function

    ''' <summary>Lets the user pick a colour, starting from the given one; Cancel keeps it.</summary>
    Public Function GetColor(ByVal c As Color) As Color
        Using dlg As New ColorDialog With {.Color = c, .FullOpen = True}
            If dlg.ShowDialog() = DialogResult.OK Then Return dlg.Color
        End Using
        Return c
    End Function
#End Region

End Module
