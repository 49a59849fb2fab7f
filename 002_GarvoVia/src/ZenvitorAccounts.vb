''' <summary>
''' Keeps one shared AccountInfo per site and moves them to and from a single INI file. LoadAccounts
''' gives every property a fresh instance and fills it from the file, passing each stored value
''' through Tools.Base64.Decoder. SaveAccounts writes the current values back through
''' Tools.Base64.Encoder. Each site uses an INI section named like its property, with UserName and
''' Password keys, and Vimeo alone adds ViewPassword. The properties start as Nothing, so
''' LoadAccounts or explicit assignment must come before SaveAccounts.
''' </summary>
Public Class ZenvitorAccounts
    ''' <summary>
    ''' Going two directory levels above Application.UserAppDataPath drops its trailing product and
    ''' version folders, so every version of the program finds the same file.
    ''' </summary>
    Private Shared fileConfig As String = String.Format("{0}\ZenvitorAccounts.ini", IO.Directory.GetParent(IO.Directory.GetParent(Application.UserAppDataPath).ToString()).ToString())

    ''' <summary>
    ''' Stays Nothing until LoadAccounts runs or a caller assigns it; every shared property below
    ''' behaves the same way.
    ''' </summary>
    Public Shared Property YouTube As AccountInfo = Nothing
    Public Shared Property Facebook As AccountInfo = Nothing
    Public Shared Property Lynda As AccountInfo = Nothing
    Public Shared Property Udemy As AccountInfo = Nothing
    Public Shared Property FC2 As AccountInfo = Nothing
    Public Shared Property NicoVideo As AccountInfo = Nothing
    Public Shared Property Vimeo As AccountInfo = Nothing
    Public Shared Property NocoVideo As AccountInfo = Nothing

    ''' <summary>
    ''' Any values already held in memory are discarded, since each property gets a new instance
    ''' before the file is read.
    ''' </summary>
    Public Shared Sub LoadAccounts()
        YouTube = New AccountInfo
        Lynda = New AccountInfo
        Udemy = New AccountInfo
        YouTube = New AccountInfo
        FC2 = New AccountInfo
        Facebook = New AccountInfo
        NicoVideo = New AccountInfo
        Vimeo = New AccountInfo
        NocoVideo = New AccountInfo

        ' A missing section or key yields the empty-string default given to GetINI, which is
        ' handed to the decoder unchanged.
        YouTube.UserName = Tools.Base64.Decoder(Utils.INI.GetINI("YouTube", "UserName", "", fileConfig))
        YouTube.Password = Tools.Base64.Decoder(Utils.INI.GetINI("YouTube", "Password", "", fileConfig))

        Lynda.UserName = Tools.Base64.Decoder(Utils.INI.GetINI("Lynda", "UserName", "", fileConfig))
        Lynda.Password = Tools.Base64.Decoder(Utils.INI.GetINI("Lynda", "Password", "", fileConfig))


        Udemy.UserName = Tools.Base64.Decoder(Utils.INI.GetINI("Udemy", "UserName", "", fileConfig))
        Udemy.Password = Tools.Base64.Decoder(Utils.INI.GetINI("Udemy", "Password", "", fileConfig))

        FC2.UserName = Tools.Base64.Decoder(Utils.INI.GetINI("FC2", "UserName", "", fileConfig))
        FC2.Password = Tools.Base64.Decoder(Utils.INI.GetINI("FC2", "Password", "", fileConfig))

        Facebook.UserName = Tools.Base64.Decoder(Utils.INI.GetINI("Facebook", "UserName", "", fileConfig))
        Facebook.Password = Tools.Base64.Decoder(Utils.INI.GetINI("Facebook", "Password", "", fileConfig))

        NicoVideo.UserName = Tools.Base64.Decoder(Utils.INI.GetINI("NicoVideo", "UserName", "", fileConfig))
        NicoVideo.Password = Tools.Base64.Decoder(Utils.INI.GetINI("NicoVideo", "Password", "", fileConfig))

        Vimeo.UserName = Tools.Base64.Decoder(Utils.INI.GetINI("Vimeo", "UserName", "", fileConfig))
        Vimeo.Password = Tools.Base64.Decoder(Utils.INI.GetINI("Vimeo", "Password", "", fileConfig))
        ' Only Vimeo reads ViewPassword; for the other sites that property keeps its empty default
        ' after loading.
        Vimeo.ViewPassword = Tools.Base64.Decoder(Utils.INI.GetINI("Vimeo", "ViewPassword", "", fileConfig))

        NocoVideo.UserName = Tools.Base64.Decoder(Utils.INI.GetINI("NocoVideo", "UserName", "", fileConfig))
        NocoVideo.Password = Tools.Base64.Decoder(Utils.INI.GetINI("NocoVideo", "Password", "", fileConfig))
    End Sub

    ''' <summary>
    ''' Each value goes through the encoder before WriteINI stores it, the counterpart of the
    ''' decoder step in LoadAccounts; a property still Nothing raises a NullReferenceException at
    ''' its first member access.
    ''' </summary>
    Public Shared Sub SaveAccounts()
        Utils.INI.WriteINI("YouTube", "UserName", Tools.Base64.Encoder(YouTube.UserName), fileConfig)
        Utils.INI.WriteINI("YouTube", "Password", Tools.Base64.Encoder(YouTube.Password), fileConfig)

        Utils.INI.WriteINI("Lynda", "UserName", Tools.Base64.Encoder(Lynda.UserName), fileConfig)
        Utils.INI.WriteINI("Lynda", "Password", Tools.Base64.Encoder(Lynda.Password), fileConfig)

        Utils.INI.WriteINI("Udemy", "UserName", Tools.Base64.Encoder(Udemy.UserName), fileConfig)
        Utils.INI.WriteINI("Udemy", "Password", Tools.Base64.Encoder(Udemy.Password), fileConfig)

        Utils.INI.WriteINI("FC2", "UserName", Tools.Base64.Encoder(FC2.UserName), fileConfig)
        Utils.INI.WriteINI("FC2", "Password", Tools.Base64.Encoder(FC2.Password), fileConfig)

        Utils.INI.WriteINI("Facebook", "UserName", Tools.Base64.Encoder(Facebook.UserName), fileConfig)
        Utils.INI.WriteINI("Facebook", "Password", Tools.Base64.Encoder(Facebook.Password), fileConfig)

        Utils.INI.WriteINI("NicoVideo", "UserName", Tools.Base64.Encoder(NicoVideo.UserName), fileConfig)
        Utils.INI.WriteINI("NicoVideo", "Password", Tools.Base64.Encoder(NicoVideo.Password), fileConfig)

        Utils.INI.WriteINI("Vimeo", "UserName", Tools.Base64.Encoder(Vimeo.UserName), fileConfig)
        Utils.INI.WriteINI("Vimeo", "Password", Tools.Base64.Encoder(Vimeo.Password), fileConfig)
        ' ViewPassword is written for Vimeo only, mirroring the single read of it in LoadAccounts,
        ' so the other sites never save it.
        Utils.INI.WriteINI("Vimeo", "ViewPassword", Tools.Base64.Encoder(Vimeo.ViewPassword), fileConfig)

        Utils.INI.WriteINI("NocoVideo", "UserName", Tools.Base64.Encoder(NocoVideo.UserName), fileConfig)
        Utils.INI.WriteINI("NocoVideo", "Password", Tools.Base64.Encoder(NocoVideo.Password), fileConfig)
    End Sub
End Class
