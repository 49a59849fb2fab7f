' Stand-in for the maker's product-link and licensing library (Apowersoft.CommUtilities). It has only
' the members that Video Download Capture calls. CommProduct returns product names and links; the
' links point at placeholder hosts, and the latest-news feed can be pointed elsewhere (e.g. at a
' server on 127.0.0.1) through the environment variable COMMPRODUCT_NEWS_URL. License never
' registers: every key is refused, nothing is stored, and the trial counts down from the first run.
Namespace Apowersoft.CommUtilities

    Public Enum enumLicenseLocation
        Program
        User
    End Enum

    Public Enum enumLicenseState
        Trial
        Registed
    End Enum

    Public Class CommProduct
        Private Const Host As String = "http://www.vendor.example"

        Public Shared ReadOnly Property Copyright As String
            Get
                Return "Copyright (C) " & Now.Year & " Vendor. All rights reserved."
            End Get
        End Property

        Public Shared Function SupportUrl(lang As String) As String
            Return Host & "/support/"
        End Function

        ''' <summary>The feed of the latest-news strip (XML: Zenvitor/item[@title, @link]).</summary>
        Public Shared Function NewsUrl(appName As String) As String
            Dim url = Environment.GetEnvironmentVariable("COMMPRODUCT_NEWS_URL")
            If Not String.IsNullOrEmpty(url) Then Return url
            Return Host & "/news/" & Uri.EscapeDataString(appName) & ".xml"
        End Function

        ''' <summary>A product: its name and the pages of its site.</summary>
        Public Class Product
            Private ReadOnly m_name As String
            Private ReadOnly m_page As String
            Friend Sub New(name As String, page As String)
                m_name = name
                m_page = page
            End Sub
            Public Function Name(lang As String) As String
                Return m_name
            End Function
            Public Function AdsName(lang As String) As String
                Return m_name
            End Function
            Public Function UrlHome(lang As String) As String
                Return Host & "/" & m_page & ".html"
            End Function
            Public Function UrlPurchase(lang As String) As String
                Return Host & "/store/" & m_page & ".html"
            End Function
            Public Function UrlPurchase(lang As String, version As String, affId As String, affName As String) As String
                Return String.Format("{0}/store/{1}.html?v={2}&aff={3}&affname={4}", Host, m_page, version, Uri.EscapeDataString(affId), Uri.EscapeDataString(affName))
            End Function
            Public Function UrlForum(lang As String) As String
                Return Host & "/forum/" & m_page
            End Function
        End Class

        Public Shared ReadOnly VideoDownloadCapture As New Product("Video Download Capture", "video-download-capture")
        Public Shared ReadOnly DVDCreator As New Product("DVD Creator", "dvd-creator")
        Public Shared ReadOnly VideoEditor As New Product("Video Editor", "video-editor")
        Public Shared ReadOnly AudioRecorderPro As New Product("Streaming Audio Recorder", "audio-recorder")
        Public Shared ReadOnly ScreenRecorderPro As New Product("Screen Recorder Pro", "screen-recorder")
        Public Shared ReadOnly ApowersoftPhoneManager As New Product("Phone Manager", "phone-manager")
    End Class

    ''' <summary>
    ''' The licence of one program. This stand-in never registers: Verify refuses every key and stores
    ''' nothing, State is always Trial, and the trial is counted from the first run, whose date is
    ''' kept in the user's application-data folder.
    ''' </summary>
    Public Class License
        Public Interface ILicenseCompare
            Function Compare(Email As String, strCode As String) As Boolean
        End Interface

        Private ReadOnly m_firstRun As Date

        Public Sub New(appName As String, appType As String, location As enumLicenseLocation, compare As ILicenseCompare)
            Dim file = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "CommUtilities", appName & ".trial")
            Dim ticks As Long
            If Not (IO.File.Exists(file) AndAlso Long.TryParse(IO.File.ReadAllText(file), ticks)) Then
                ticks = Date.Today.Ticks
                IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(file))
                IO.File.WriteAllText(file, ticks.ToString())
            End If
            m_firstRun = New Date(ticks)
        End Sub

        Public ReadOnly Property State As enumLicenseState
            Get
                Return enumLicenseState.Trial
            End Get
        End Property

        Public ReadOnly Property RegisteredEmail As String
            Get
                Return ""
            End Get
        End Property

        Public Function IsPublicLicense(email As String) As Boolean
            Return False
        End Function

        Public Function Verify(email As String, code As String) As Boolean
            Return False
        End Function

        Public Function Verify() As Boolean
            Return False
        End Function

        ''' <summary>Days left of a trial of the given length; a first run dated in the future counts as today.</summary>
        Public Function GetDaysLeft(trialDays As Integer) As Integer
            Dim used = Math.Max(0, (Date.Today - m_firstRun).Days)
            Return Math.Max(0, trialDays - used)
        End Function
    End Class

End Namespace
