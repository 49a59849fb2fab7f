''' <summary>
''' The program's settings. Each Shared property is one setting: Load reads them from the INI file
''' (section [Config], key = property name) and Save writes them back; the defaults below stand until a
''' value has been saved. Files and folders are under the user's application-data folder.
''' </summary>
Public Class Config

#Region " Files and folders "
    Public Shared Property UserAppDataPath As String = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "Video Download Capture")
    Public Shared ReadOnly Property fileConfig As String
        Get
            Return IO.Path.Combine(UserAppDataPath, "config.ini")
        End Get
    End Property
    Public Shared Property fileCacheDownload As String = IO.Path.Combine(UserAppDataPath, "DownloadTasks.xml")
    Public Shared Property filelog As String = IO.Path.Combine(UserAppDataPath, "app.log")
    Public Shared Property filelogCap As String = IO.Path.Combine(UserAppDataPath, "capture.log")
    Public Shared Property dirTemp As String = IO.Path.Combine(UserAppDataPath, "Temp")
    Public Shared Property dirWebResource As String = IO.Path.Combine(UserAppDataPath, "WebResource")
    Public Shared Property DownloadPath As String = IO.Path.Combine(UserAppDataPath, "Download")
    Public Shared Property DownloadTempPath As String = IO.Path.Combine(UserAppDataPath, "Download", "Temp")
    Public Shared Property ConvertPath As String = IO.Path.Combine(UserAppDataPath, "Convert")
    Public Shared Property Recording_OutputFolder As String = IO.Path.Combine(UserAppDataPath, "Recording")
    Public Shared Property filter As String = "Media files|*" & String.Join(";*", Func.extNameAll) & "|All files|*.*"
#End Region

#Region " General "
    Public Shared Property AppLanguage As String = "en"
    Public Shared Property default_font_name As String = "Arial"
    Public Shared Property default_font_file As String = "arial.ttf"
    Public Shared Property default_subtitle_codepage As String = "UTF-8"
    Public Shared Property ColorDontShowThisAgain As Color = Color.Gray
#End Region

#Region " Download "
    Public Shared Property DownloadMaxCount As Integer = 3
    Public Shared Property DownloadDisableAdultWebsites As Boolean = False
    Public Shared Property VideoFormatConfirm As Boolean = True
    Public Shared Property VideoFormatShowEnableTips As Boolean = True
    Public Shared Property YouTubeVideoFormat As GarvoVia.YouTubeVideoFormat = GarvoVia.YouTubeVideoFormat.videoMP4
    Public Shared Property VimeoVideoFormat As GarvoVia.VimeoVideoFormat = GarvoVia.VimeoVideoFormat.videoHD
    Public Shared Property DailymotionVideoFormat As GarvoVia.DailymotionVideoFormat = GarvoVia.DailymotionVideoFormat.video720P
    Public Shared Property YoukuVideoFormat As GarvoVia.YoukuVideoFromat = GarvoVia.YoukuVideoFromat.videoHD
    Public Shared Property VevoVideoFormat As GarvoVia.VevoVideoFromat = GarvoVia.VevoVideoFromat.videoHD
    Public Shared Property YouTubeHDResolution As String = "1080P"
    Public Shared Property YouTubeWEBMResolution As String = "720P"
    Public Shared Property YouTubeFLVResolution As String = "480P"
    Public Shared Property YouTube3GPResolution As String = "240P"
    Public Shared Property YouTube3DResolution As String = "720P"
    Public Shared Property SearchDuration As GarvoVia.SearchVideoDuration = GarvoVia.SearchVideoDuration.Any
    Public Shared Property SearchShowPanel As Boolean = True
    Public Shared Property SearchPaenlHeight As Integer = 0
#End Region

#Region " Video detector and advanced recorder "
    Public Shared Property RecordAutoStart As Boolean = False
    Public Shared Property RecordDecryptHTTPS As Boolean = False
    Public Shared Property RecordRTMPDuration As Integer = 0
    Public Shared Property RecordShowNotice As Boolean = True
#End Region

#Region " Screen and audio recording "
    Public Shared Property HotkeyEnable As Boolean = True
    Public Shared Property HotkeyStop As String = "F7"
    Public Shared Property HotkeyPause As String = "F10"
    Public Shared Property Recording_ShowHotkeyTips As Boolean = True
    Public Shared Property Recording_AudioFilterEnable As Boolean = False
    Public Shared Property Recording_AudioFilterSeconds As Integer = 3
    Public Shared Property Recording_Mouse_Animate_Button As Boolean = False
    Public Shared Property Recording_Mouse_Animate_Click As Boolean = True
    Public Shared Property Recording_Mouse_Animate_Duration As Decimal = 0.5D
    Public Shared Property Recording_Mouse_HotSpot As Boolean = False
    Public Shared Property Recording_Mouse_HotSpot_Radius As Integer = 20
    Public Shared Property Recording_Mouse_Left_Color As UInteger = &HFFFF0000UI
    Public Shared Property Recording_Mouse_Right_Color As UInteger = &HFF0000FFUI
    Public Shared Property Recording_Mouse_Hotspot_Color As UInteger = &HFFFFFF00UI
#End Region

    Private Const Section As String = "Config"

    Private Shared Function Settings() As IEnumerable(Of Reflection.PropertyInfo)
        Return GetType(Config).GetProperties(Reflection.BindingFlags.Public Or Reflection.BindingFlags.Static).Where(Function(p) p.CanWrite)
    End Function

    ''' <summary>Reads every setting found in the INI file and makes the folders the program writes to.</summary>
    Public Shared Sub Load()
        Try
            If IO.File.Exists(fileConfig) Then
                For Each p In Settings()
                    Dim value = INI.GetINI(Section, p.Name, "", fileConfig)
                    If value = "" Then Continue For
                    Try
                        p.SetValue(Nothing, ComponentModel.TypeDescriptor.GetConverter(p.PropertyType).ConvertFromInvariantString(value))
                    Catch ex As Exception
                        Tools.log(String.Format("Config: {0}={1}: {2}", p.Name, value, ex.Message), True)
                    End Try
                Next
            End If
            For Each folder In {UserAppDataPath, dirTemp, dirWebResource, DownloadPath, DownloadTempPath, ConvertPath, Recording_OutputFolder}
                IO.Directory.CreateDirectory(folder)
            Next
        Catch ex As Exception
            Tools.log(ex.ToString, True)
        End Try
    End Sub

    ''' <summary>Writes every setting to the INI file.</summary>
    Public Shared Sub Save()
        Try
            IO.Directory.CreateDirectory(UserAppDataPath)
            For Each p In Settings()
                If p.Name = "UserAppDataPath" Then Continue For
                INI.WriteINI(Section, p.Name, ComponentModel.TypeDescriptor.GetConverter(p.PropertyType).ConvertToInvariantString(p.GetValue(Nothing)), fileConfig)
            Next
        Catch ex As Exception
            Tools.log(ex.ToString, True)
        End Try
    End Sub

#Region " Options dialog (frmOptions): settings its controls hold "
    Public Shared Property ConfirmBeforeExiting As Boolean = True
    Public Shared Property DownloadAuto As Boolean = True
    Public Shared Property DownloadStopConfirm As Boolean = True
    Public Shared Property DownloadDeleteConfirm As Boolean = True
    Public Shared Property ConvertStopConfirm As Boolean = True
    Public Shared Property ConvertDeleteConfirm As Boolean = True
    Public Shared Property ConvertFinishedPrompt As Boolean = True
    Public Shared Property ConvertOpenFolder As Boolean = True
    ''' <summary>0 lets the converter use every core.</summary>
    Public Shared Property ConvertCpuCoreNumber As Integer = 0
    Public Shared Property RecordSizeKB As Integer = 500
    Public Shared Property RecordExcludeFileTypeEnable As Boolean = False
    Public Shared Property RecordExcludeFileType As String = "swf"
    Public Shared Property Recording_ShowBoundary As Boolean = True
    Public Shared Property Recording_AutoGenerateFileName As Boolean = True
    Public Shared Property Recording_MouseCursor As Boolean = True
    Public Shared Property Recording_MinimizeWhenRecording As Boolean = True
    Public Shared Property Recording_VideoCodec As String = "H.264"
    Public Shared Property Recording_VideoBitrate As Integer = 15000
    Public Shared Property Recording_VideoFPS As Decimal = 15D
    Public Shared Property Recording_AudioCodec As String = "MP3"
    Public Shared Property Recording_AudioFormat As String = ""
    Public Shared Property Recording_AudioSplitEnable As Boolean = False
    Public Shared Property Recording_AudioSplitMilliseconds As Integer = 3000
    Public Shared Property Recording_SkipSilence As Boolean = False
    ''' <summary>The list texts of the chosen devices ("" = the system's default speakers / first microphone).</summary>
    Public Shared Property Recording_PlaybackDevice As String = ""
    Public Shared Property Recording_RecordingDevice As String = ""
    Public Shared Property HotkeyStart As String = "F6"
    Public Shared Property HotkeyBoss As String = "Ctrl+F12"
    Public Shared Property AudioRepeater_BufferMs As Integer = 300
    Public Shared Property AudioRepeater_Priority As EvneTia.EvneTia.AudioRepeaterArgs.Priority = EvneTia.EvneTia.AudioRepeaterArgs.Priority.Normal
#End Region

#Region " Record tab: the choices of the Record panel "
    ''' <summary>What is recorded: 0 a region, 1 the full screen, 2 a window, 3 sound only.</summary>
    Public Shared Property Recording_Mode As Integer = 0
    Public Shared Property Recording_Region As Rectangle = New Rectangle(100, 100, 640, 480)
    Public Shared Property Recording_From As RecordingFrom = RecordingFrom.SystemSound
#End Region

#Region " Convert (the chosen profile and preset) "
    Public Shared Property ConvertProfileFormat As String = "MP4"
    Public Shared Property ConvertPresetName As String = "Same as source"
#End Region

End Class
