''' <summary>
''' The main window: a borderless window with the commform title bar and three tabs (Download, Convert,
''' Record). At start it loads the settings, the licence and the shared objects of Func; on close it
''' saves the task list and the settings.
''' </summary>
Public Class frmMain

    Private m_exiting As Boolean = False
    Private m_shutdown As Boolean = False

    Private Sub frmMain_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            Config.Load()
            Tools.log(App.ReportAppName & " " & App.Version & " starts", True)
            Reg.Init()
            Func.AV = New GarvoVia.GarvoVia()
            Func.ASR = Me.AudioSoundRecorder1
            Func.ASR.InitRecordingSystem()
            Func.ACA = New EvneTia.EvneTia.CoreAudio(Func.ASR)

            Me.Icon = My.Resources.logo
            Me.pnlTabs.BackgroundImage = My.Resources.title_bg
            Me.btnMenu.Image = My.Resources.btn_settings
            Me.menuOptions.Image = My.Resources.settings
            Me.menuRegister.Image = My.Resources.btn_reg
            Me.menuLog.Image = My.Resources.log
            Me.menuSupport.Image = My.Resources.support
            Me.menuForum.Image = My.Resources.forum
            Me.menuAbout.Image = My.Resources.about
            Me.menuExit.Image = My.Resources.ExitApplication
            ChangeLanguageText()
            InitDownloadTab()
            InitRecordTab()
            InitConvertTab()
            ShowTab(Tab.Download)
        Catch ex As Exception
            Tools.log(ex.ToString, True)
        End Try
    End Sub

    Public Sub ChangeLanguageText()
        Me.Text = App.Name
        Commform1.Title = App.Name & " " & If(Reg.Registered, "", "(" & Lang.commUnregistered & ")")
        tabBtnDownload.Title = Tab.Download.ToString
        tabBtnConvert.Title = Tab.Convert.ToString
        tabBtnRecord.Title = Tab.Record.ToString
        Lang.Layout(tabBtnDownload, tabBtnConvert, tabBtnRecord)
        menuRegister.Text = Lang.btnRegister & "..."
        menuLog.Text = Lang.downloadLog & "..."
        menuSupport.Text = Lang.commTechnicalSupport
        menuExit.Text = Lang.btnClose
    End Sub

    ''' <summary>Shows the panel of a tab and checks its tab button.</summary>
    Public Sub ShowTab(ByVal t As Tab)
        tabBtnDownload.Checked = (t = Tab.Download)
        tabBtnConvert.Checked = (t = Tab.Convert)
        tabBtnRecord.Checked = (t = Tab.Record)
        ShowDownloadTab(t = Tab.Download)
        pnlConvert.Visible = (t = Tab.Convert)
        pnlRecord.Visible = (t = Tab.Record)
    End Sub

    Private Sub tabBtn_Click(sender As Object, e As EventArgs) Handles tabBtnDownload.Click, tabBtnConvert.Click, tabBtnRecord.Click
        ShowTab(If(sender Is tabBtnConvert, Tab.Convert, If(sender Is tabBtnRecord, Tab.Record, Tab.Download)))
    End Sub

    ''' <summary>Brings the window to the front, restored if it was minimized.</summary>
    Public Sub ActiveMe()
        Me.Show()
        If Me.WindowState = FormWindowState.Minimized Then
            Me.WindowState = FormWindowState.Normal
            Commform1.SetWindowStateToNormal()
        End If
        Me.Activate()
    End Sub

    ''' <summary>Closes the program (saving its state); with shutdown the computer is then shut down.</summary>
    Public Sub ExitApplication(ByVal shutdown As Boolean)
        m_shutdown = shutdown
        Me.Close()
    End Sub

    ''' <summary>With Config.ConfirmBeforeExiting, closing (title-bar close, Exit) asks first; No keeps the program open.
    ''' The shutdown after tasks is not asked.</summary>
    Private Sub frmMain_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If Config.ConfirmBeforeExiting AndAlso Not m_shutdown Then
            e.Cancel = Tools.MsgBox.Show(Lang.commExitConfirm.Replace("[#AppName#]", App.Name), MsgboxType.Query, False) <> DialogResult.Yes
        End If
    End Sub

    Private Sub frmMain_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        If m_exiting Then Return
        m_exiting = True
        Try
            SaveDownloadTab()
            StopRecording()
            StopConvertTab()
            Config.Save()
            Tools.log(App.ReportAppName & " exits", True)
            If m_shutdown Then SystemOperation.ShutDown()
        Catch ex As Exception
            Tools.log(ex.ToString, True)
        End Try
    End Sub

    ' The download tab (ctl_VideoDownload) is joined in frmMain.Download.vb.
    Partial Private Sub InitDownloadTab()
    End Sub
    Partial Private Sub ShowDownloadTab(ByVal visible As Boolean)
    End Sub
    Partial Private Sub SaveDownloadTab()
    End Sub

#Region "Menu"
    Private Sub btnMenu_Click(sender As Object, e As EventArgs) Handles btnMenu.Click
        menuMain.Show(btnMenu, New Point(btnMenu.Width - menuMain.Width, btnMenu.Height))
    End Sub

    Private Sub menuRegister_Click(sender As Object, e As EventArgs) Handles menuRegister.Click
        frmReg.ShowDialog(Me)
        ChangeLanguageText()
    End Sub

    Private Sub menuLog_Click(sender As Object, e As EventArgs) Handles menuLog.Click
        Using frm As New frmAppLog()
            frm.ShowDialog(Me)
        End Using
    End Sub

    Private Sub menuSupport_Click(sender As Object, e As EventArgs) Handles menuSupport.Click
        Tools.OpenWebsite(App.WebSupport)
    End Sub

    Private Sub menuForum_Click(sender As Object, e As EventArgs) Handles menuForum.Click
        Tools.OpenWebsite(App.WebForum)
    End Sub

    Private Sub menuAbout_Click(sender As Object, e As EventArgs) Handles menuAbout.Click
        frmAbout.ShowDialog(Me)
    End Sub

    Private Sub menuExit_Click(sender As Object, e As EventArgs) Handles menuExit.Click
        ExitApplication(False)
    End Sub
#End Region

End Class
