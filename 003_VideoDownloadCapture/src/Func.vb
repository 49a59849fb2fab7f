' Holds application-wide state shared by every part of the program through one module: capture and
' recording handles, status flags, a URL-to-HTML cache, media extension lists, a resolution list,
' helper file names, UI colours and feed addresses. The screen capturer is the only member built
' on demand. Reading Cap creates it through InitCap on first use, taking its log file and
' temporary folder from Config. Everything else is plain fields and constants initialised when the
' module is first touched.
Imports System.Security.AccessControl
Imports System.Security
Imports System.Runtime.InteropServices
Imports Microsoft.Win32
Imports VideoDownloadCapture.Language
Imports Zenvitor.CommUtilities
Imports System.Xml
Imports VideoDownloadCapture.CachUrl
Imports GarvoVia

Module Func
	Public ACA As EvneTia.EvneTia.CoreAudio = Nothing

	Public ASR As AudioSoundRecorder.AudioSoundRecorder

	Public hasRecordedVideoOrAudio As Boolean = False

	Public myReport As Report

	Public DetectedNewVersion As Boolean = False

	Public AV As GarvoVia.GarvoVia

	''' <summary>
	''' Both start at -1, a value no process id takes, so they can mark that no preview process has
	''' been recorded yet.
	''' </summary>
	Public pid_getPreviewImage_mplayer As Long = -1
	Public pid_getPreviewImage_ffmpeg As Long = -1

	Public VideoBufferDuration As Integer = 1
	''' <summary>
	''' Non-generic Hashtable, so keys and values are untyped and callers must cast what they read
	''' back.
	''' </summary>
	Public Property CacheUrlHtmlHashtable As Hashtable = New Hashtable()
	''' <summary>
	''' 0.0495 × 20 = 0.99, so stepping opacity up from 0 reaches OpacityMax in exactly 20 steps.
	''' </summary>
	Public OpacityStep As Double = 0.0495
	Public OpacityMax As Double = 0.99
	Public ReadOnly Property Cap() As BytescoutScreenCapturingLib.CapturerClass
		Get
			' Lazy creation means Config.filelogCap and Config.Recording_OutputFolder are read
			' only once, on the first access to Cap.
			If _cap Is Nothing Then
				InitCap()
			End If
			Return _cap
		End Get
	End Property
	Private _cap As BytescoutScreenCapturingLib.CapturerClass = Nothing

	''' <summary>
	''' Always builds a new capturer and overwrites _cap, so calling it again replaces the instance
	''' Cap returns, picking up current Config values.
	''' </summary>
	Public Sub InitCap()
		_cap = New BytescoutScreenCapturingLib.CapturerClass()
		With _cap
			.RegistrationName = "licensee@mail.example"
			.RegistrationKey = "YOUR-REGISTRATION-KEY"
			.SetLogFile(Config.filelogCap)
			.TemporaryFolder = Config.Recording_OutputFolder
		End With
	End Sub ' InitCap()


	Public ProfileConvert() As Converter.Profile.ProfileInfo
	''' <summary>
	''' Entries are lowercase with a leading dot. The three lists overlap but differ: .ts appears
	''' only here, and .flac, .amr and .aiff appear only in extNameAudio. Check a file against the
	''' list the caller actually uses.
	''' </summary>
	Public extNameAll() As String = {".mp4", ".m4b", ".m4v", ".mp4v", ".3gp", ".3g2", ".mov", ".qt", ".ogm", ".ogg", ".flv", ".avi", ".mp3", ".wma", ".wav", ".aac", ".m4a", ".m4p", ".mpeg", ".mpg", ".dat", ".wmv", ".asf", ".vob", ".psp", ".vcd", ".mkv", ".swf", ".rmvb", ".dpg", ".ts"}
	Public extNameAudio() As String = {".mp3", ".wav", ".wma", ".amr", ".flac", ".m4p", ".aac", ".aiff"}
	Public extNameVideo() As String = {".mp4", ".m4b", ".m4v", ".mp4v", ".3gp", ".3g2", ".mov", ".qt", ".ogm", ".ogg", ".flv", ".avi", ".mpeg", ".mpg", ".dat", ".wmv", ".asf", ".vob", ".psp", ".vcd", ".mkv", ".swf", ".rmvb", ".dpg"}
	Public MaoHao As String = ":"
	''' <summary>
	''' Comma-separated entries, each a WxH size optionally followed by a label, plus the leading
	''' "Auto". Splitting on commas gives items such as "1280x720 (HD Device)". Two items, 480x360
	''' and 352x240, contain a tab before the label, so a size parser must stop at any whitespace,
	''' not just a space.
	''' </summary>
	Public StandardVideoResolution As String = "Auto,320x240" & _
						"   (Standard),400x240   (Mobile Standard),480x320" & _
						"   (Mobile Standard),480x272   (Mobile Standard),480x360" & vbTab & _
						"   (Mobile Standard),720x480   (HD Device),720x576" & _
						"   (HD Device),1280x720 (HD Device),128x96" & _
						"     (SubQCIF),176x144   (QCIF),352x288" & _
						"   (CIF),160x120   (QQVGA),640x480   (VGA)," & _
						"800x600   (SVGA),1024x768 (XVGA),352x240 " & vbTab & _
						"  (VCD-NTSC),352x288   (VCD-PAL),720x480" & _
						"   (DVD-NTSC),720x576   (DVD-PAL)"

	''' <summary>
	''' Fixed file names other code refers to. Renaming a file on disk requires changing the
	''' matching constant.
	''' </summary>
	Public Const MplayerName As String = "ZenvitorPlayer.dll"
	Public Const MencoderName As String = "ZenvitorVC.dll"
	Public Const FFMpegName As String = "ZenvitorAC.dll"
	Public Const MKVMergeName As String = "ZenvitorMC.dll"
	Public Const AMVConverter As String = "ZenvitorAMV.dll"
	Public Const RTMPDump As String = "ZenvitorDump.dll"
	Public Const RTMPSrv As String = "ZenvitorSrv.dll"
	Public Const FlvFixer As String = "ZenvitorFlvFixer.dll"
	Public Const DVDAuthor As String = "ZenvitorDVDFolder.dll"
	Public Const MKisofs As String = "ZenvitorDVDImage.dll"
	Public Const WGET As String = "ZenvitorDownloaderHelp.dll"
	Public Const HDSDump As String = "ZenvitorHDSDump.dll"

	''' <summary>
	''' Background colours for the mouse-over, selected and default states of a download-format
	''' entry.
	''' </summary>
	Public colorDownloadVideoFormat_MouseEnter As Color = Color.LightYellow
	Public colorDownloadVideoFormat_Selected As Color = Color.FromArgb(195, 227, 239)
	Public colorDownloadVideoFormat_Normal As Color = Color.Transparent

	''' <summary>
	''' Four of the six standard-feed URLs add time=today; most_recent and recently_featured do not.
	''' </summary>
	Public YouTube_RSS_top_favorites As String = "http://gdata.youtube.com/feeds/base/standardfeeds/top_favorites?client=ytapi-youtube-index&time=today&v=2"
	Public YouTube_RSS_top_rated As String = "http://gdata.youtube.com/feeds/base/standardfeeds/top_rated?client=ytapi-youtube-index&time=today&v=2"
	Public YouTube_RSS_most_viewed As String = "http://gdata.youtube.com/feeds/base/standardfeeds/most_viewed?client=ytapi-youtube-index&time=today&v=2"
	Public YouTube_RSS_most_discussed As String = "http://gdata.youtube.com/feeds/base/standardfeeds/most_discussed?client=ytapi-youtube-index&time=today&v=2"
	Public YouTube_RSS_most_recent As String = "http://gdata.youtube.com/feeds/base/standardfeeds/most_recent?client=ytapi-youtube-index&v=2"
	Public YouTube_RSS_recently_featured As String = "http://gdata.youtube.com/feeds/base/standardfeeds/recently_featured?client=ytapi-youtube-index&v=2"

	Public Metacafe_RSS_Todays_Videos As String = "http://www.metacafe.com/rss.xml"
	Public Metacafe_RSS_Recently_Popular As String = "http://www.metacafe.com/recently_popular/rss.xml"
	Public Metacafe_RSS_Most_Discussed As String = "http://www.metacafe.com/most_interesting/rss.xml"
	Public Metacafe_RSS_Most_Recent As String = "http://www.metacafe.com/newest/rss.xml"
	Public Metacafe_RSS_Top_Videos As String = "http://www.metacafe.com/top_videos/ever/rss.xml"
	Public Metacafe_RSS_Most_Viewed As String = "http://www.metacafe.com/most_popular/rss.xml"

	Public Break_RSS_Movie As String = "http://feeds.feedburner.com/break/movies?format=xml"

	Public Dailymotoin_RSS_Most_Recent As String = "http://www.dailymotion.com/rss/us/lang/en/1"
	Public Dailymotoin_RSS_Most_Viewed As String = "http://www.dailymotion.com/rss/us/lang/en/2"

	Public YouPorn_RSS_New_Videos As String = "http://www.youporn.com/browse"
	Public YouPorn_RSS_Top_Rated As String = "http://www.youporn.com/top_rated"
	Public YouPorn_RSS_Most_Viewed As String = "http://www.youporn.com/most_viewed"

	Public RedTube_RSS_All_Videos As String = "http://feeds.feedburner.com/redtube/videos"
	Public RedTube_RSS_Group_Video As String = "http://feeds.feedburner.com/redtube/group"
	Public RedTube_RSS_Teen_Video As String = "http://feeds.feedburner.com/redtube/teen"

End Module
