''' <summary>
''' Holds the application's identity and its localized web links as shared properties, so no
''' instance is ever created. Most links and names are built on each read through CommProduct using
''' Config.AppLanguage, so they follow the current language. AppType, VersionNumber and the nested
''' Affiliate values are writable shared state that feeds the purchase link. They must be set before
''' WebBuy is read to change it.
''' </summary>
Public Class App

    Public Shared Property ID As Integer = 5316
    Public Shared Property Version As String = "V5.1.7 (Build 03/07/2016)"
    ''' <summary>
    ''' Sent as the v query parameter by getUrlArgs, and passed to the affiliate purchase overload
    ''' in WebBuy.
    ''' </summary>
    Public Shared Property VersionNumber As String = "517"
    ''' <summary>
    ''' Left empty, no extra segment goes before the version parameter in getUrlArgs.
    ''' </summary>
    Public Shared Property AppType As String = ""
    ''' <summary>
    ''' A fixed, unlocalized name, unlike Name. WebLatestNews uses it as its key.
    ''' </summary>
    Public Shared ReadOnly Property ReportAppName As String
        Get
            Return "Video Download Capture"
        End Get
    End Property
    Public Shared Property SupportEmail As String = "support@vendor.example"
    Public Shared Property WebExample As String = "http://www.youtube.com/watch?v=Yw91U1zU9hw"
    Public Shared Property WebSuggestNewWebsites As String = "http://support.vendor.example/applysite"

    Public Shared ReadOnly Property Copyright As String
        Get
            Return Apowersoft.CommUtilities.CommProduct.Copyright
        End Get
    End Property
    Public Shared ReadOnly Property Name As String
        Get
            Return Apowersoft.CommUtilities.CommProduct.VideoDownloadCapture.Name(Config.AppLanguage)
        End Get
    End Property

    ''' <summary>
    ''' With VersionNumber "123", an empty AppType gives "?v=123" and an AppType of "a=b" gives
    ''' "?a=b&amp;v=123". AppType is inserted as it stands, with no encoding, so it must already be
    ''' valid query text.
    ''' </summary>
    Private Shared Function getUrlArgs() As String
        If String.IsNullOrEmpty(AppType) Then
            Return String.Format("?v={0}", VersionNumber)
        Else
            Return String.Format("?{0}&v={1}", AppType.ToString, VersionNumber)
        End If
    End Function
    Public Shared ReadOnly Property Website As String
        Get
            Dim url As String = Apowersoft.CommUtilities.CommProduct.VideoDownloadCapture.UrlHome(Config.AppLanguage)
            Return url
        End Get
    End Property
    Public Shared ReadOnly Property WebBuy As String
        Get
            ' This default link is kept only when the affiliate check below fails. The affiliate
            ' overload does not receive AppType, so the AppType segment is lost in that case.
            Dim url As String = Apowersoft.CommUtilities.CommProduct.VideoDownloadCapture.UrlPurchase(Config.AppLanguage) & getUrlArgs()
            ' Both values must be non-empty. Because VB string comparison treats Nothing as "", a
            ' value set to Nothing also counts as empty here.
            If Affiliate.id <> "" AndAlso Affiliate.name <> "" Then
                url = Apowersoft.CommUtilities.CommProduct.VideoDownloadCapture.UrlPurchase(Config.AppLanguage, VersionNumber, Affiliate.id, Affiliate.name)
            End If
            Return url
        End Get
    End Property
    Public Shared ReadOnly Property WebSupport As String
        Get
            Dim url As String = Apowersoft.CommUtilities.CommProduct.SupportUrl(Config.AppLanguage)
            Return url
        End Get
    End Property
    Public Shared ReadOnly Property WebForum As String
        Get
            Dim url As String = Apowersoft.CommUtilities.CommProduct.VideoDownloadCapture.UrlForum(Config.AppLanguage)
            Return url
        End Get
    End Property
    Public Shared ReadOnly Property WebLatestNews As String
        Get
            ' Keyed by the fixed report name rather than by language.
            Return Apowersoft.CommUtilities.CommProduct.NewsUrl(ReportAppName)
        End Get
    End Property

    ''' <summary>
    ''' These links to other products are looked up again on every read, like the other link
    ''' properties.
    ''' </summary>
    Public Shared ReadOnly Property urlDVDCreator As String
        Get
            Return Apowersoft.CommUtilities.CommProduct.DVDCreator.UrlHome(Config.AppLanguage)
        End Get
    End Property
    Public Shared ReadOnly Property urlVideoEditor As String
        Get
            Return Apowersoft.CommUtilities.CommProduct.VideoEditor.UrlHome(Config.AppLanguage)
        End Get
    End Property
    Public Shared ReadOnly Property urlAudioRecorderPro As String
        Get
            Return Apowersoft.CommUtilities.CommProduct.AudioRecorderPro.UrlHome(Config.AppLanguage)
        End Get
    End Property
    Public Shared ReadOnly Property urlScreenRecorderPro As String
        Get
            Return Apowersoft.CommUtilities.CommProduct.ScreenRecorderPro.UrlHome(Config.AppLanguage)
        End Get
    End Property
    Public Shared ReadOnly Property urlPhoneManager As String
        Get
            Return Apowersoft.CommUtilities.CommProduct.ApowersoftPhoneManager.UrlHome(Config.AppLanguage)
        End Get
    End Property
    Public Shared ReadOnly Property langDVDCreator As String
        Get
            Return Apowersoft.CommUtilities.CommProduct.DVDCreator.Name(Config.AppLanguage)
        End Get
    End Property
    Public Shared ReadOnly Property langVideoEditor As String
        Get
            Return Apowersoft.CommUtilities.CommProduct.VideoEditor.Name(Config.AppLanguage)
        End Get
    End Property
    Public Shared ReadOnly Property langAudioRecorderPro As String
        Get
            Return Apowersoft.CommUtilities.CommProduct.AudioRecorderPro.Name(Config.AppLanguage)
        End Get
    End Property
    Public Shared ReadOnly Property langScreenRecorderPro As String
        Get
            ' Uses AdsName, while the other lang properties use Name.
            Return Apowersoft.CommUtilities.CommProduct.ScreenRecorderPro.AdsName(Config.AppLanguage)
        End Get
    End Property

    Public Shared ReadOnly Property ShareText As String
        Get
            ' If the template has no "[#AppName#]" token, the text comes back unchanged.
            Return Lang.commShareTextSoftware.Replace("[#AppName#]", Name)
        End Get
    End Property

    ''' <summary>
    ''' Both fields start empty, so WebBuy returns the plain purchase link until id and name are
    ''' both set.
    ''' </summary>
    Public Class Affiliate

        Public Shared Property id As String = ""
        Public Shared Property name As String = ""


    End Class
End Class
