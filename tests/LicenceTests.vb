''' <summary>Video Download Capture's licence and trial (the licence stand-in refuses every key) and its small dialogs.</summary>
Public Class LicenceTests
    Implements IDisposable

    Private Const Flags As Reflection.BindingFlags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Static
    Private ReadOnly messages As New List(Of String)
    Private WithEvents closer As New Timer With {.Interval = 100}

    Public Sub New()
        VideoDownloadCapture.Reg.Init()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        closer.Dispose()
    End Sub

    ''' <summary>Records and closes each message box that the program opens.</summary>
    Private Sub closer_Tick(sender As Object, e As EventArgs) Handles closer.Tick
        For Each f In MessageBoxes()
            messages.Add(MessageOf(f))
            f.Close()
        Next
    End Sub

    ''' <summary>Points Reg at a licence whose trial started the given number of days ago; gives back the one it had.</summary>
    Private Shared Function UseLicenceStartedDaysAgo(days As Integer) As Object
        Dim name = "Trial " & IO.Path.GetRandomFileName()
        Dim file = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "CommUtilities", name & ".trial")
        IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(file))
        IO.File.WriteAllText(file, Date.Today.AddDays(-days).Ticks.ToString())
        Dim field = GetType(VideoDownloadCapture.Reg).GetField("m_license", Flags)
        Dim old = field.GetValue(Nothing)
        field.SetValue(Nothing, New Apowersoft.CommUtilities.License(name, "", Apowersoft.CommUtilities.enumLicenseLocation.Program, Nothing))
        Return old
    End Function

    Private Shared Sub RestoreLicence(old As Object)
        GetType(VideoDownloadCapture.Reg).GetField("m_license", Flags).SetValue(Nothing, old)
    End Sub

    <Fact>
    Public Sub Register_BadEmailIsRejected_AnyKeyIsRefused_StaysUnregistered()
        Using frm As New VideoDownloadCapture.frmReg()
            frm.Show()
            closer.Start()
            frm.txtEmail.Text = "not-an-address"
            frm.btnRegister.PerformClick()
            frm.txtEmail.Text = "user@mail.example"
            frm.txtLicense.Text = "123456789012345678901234567890"
            frm.btnRegister.PerformClick()
            Assert.Equal(2, messages.Count)
            Assert.StartsWith("The e-mail address is invalid.", messages(0))
            Assert.StartsWith("Invalid registration code.", messages(1))
            Assert.False(VideoDownloadCapture.Reg.Registered)
            Assert.True(frm.GroupBoxUnRegistered.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub TrialReminder_EvaluateWaitsForTheCountdown_ThenOK()
        Using frm As New VideoDownloadCapture.frmReminder_Trial(True)
            frm.Show()
            Assert.Equal("5", frm.btnEvaluate.Title)
            frm.btnEvaluate.PerformClick()
            Assert.Equal(DialogResult.None, frm.DialogResult)
            Dim tick = GetType(VideoDownloadCapture.frmReminder_Trial).GetMethod("timerCountdown_Tick", Flags)
            For i = 1 To 5
                tick.Invoke(frm, {Nothing, EventArgs.Empty})
            Next
            Assert.Equal("Evaluate", frm.btnEvaluate.Title)
            frm.btnEvaluate.PerformClick()
            Assert.Equal(DialogResult.OK, frm.DialogResult)
        End Using
    End Sub

    <Fact>
    Public Sub Trial_CountsDaysFromTheFirstRun_ExpiredReminderOnlyCloses()
        Dim old = UseLicenceStartedDaysAgo(1)
        Try
            Assert.Equal(2, VideoDownloadCapture.Reg.DaysLeft)
            UseLicenceStartedDaysAgo(-30)
            Assert.Equal(3, VideoDownloadCapture.Reg.DaysLeft)
            UseLicenceStartedDaysAgo(4)
            Assert.Equal(0, VideoDownloadCapture.Reg.DaysLeft)
            Assert.False(VideoDownloadCapture.Reg.Verify())
            Using frm As New VideoDownloadCapture.frmReminder_Trial(True)
                frm.Show()
                Assert.Equal("Close", frm.btnEvaluate.Title)
                Assert.False(frm.timerCountdown.Enabled)
                frm.btnEvaluate.PerformClick()
                Assert.Equal(DialogResult.Cancel, frm.DialogResult)
            End Using
        Finally
            RestoreLicence(old)
        End Try
    End Sub

    <Fact>
    Public Sub About_ShowsNameVersionCopyrightAndTrialState()
        Using frm As New VideoDownloadCapture.frmAbout()
            frm.Show()
            Assert.Equal("Video Download Capture  V5.1.7 (Build 03/07/2016)", frm.lblAppName.Text)
            Assert.Contains("Copyright", frm.lblAppCopyright.Text)
            Assert.Equal("Unregistered", frm.lblRegInfo.Text)
        End Using
    End Sub

    <Fact>
    Public Sub AppLog_ShowsBothLogs_ClearEmptiesTheProgramLog_CopyTellsTheUser()
        IO.File.WriteAllText(VideoDownloadCapture.Config.filelogCap, "capture line")
        VideoDownloadCapture.Tools.log("program line", False)
        Using frm As New VideoDownloadCapture.frmAppLog()
            frm.Show()
            Assert.Contains("capture line", frm.rtbContent.Text)
            Assert.Contains("program line", frm.rtbContent.Text)
            closer.Start()
            frm.llCopy.GetType().GetMethod("OnLinkClicked", Flags).Invoke(frm.llCopy, {New LinkLabelLinkClickedEventArgs(Nothing)})
            Assert.Equal({"Copied to the clipboard."}, messages)
            frm.btnClear.PerformClick()
            Assert.Equal("", IO.File.ReadAllText(VideoDownloadCapture.Config.filelog))
        End Using
    End Sub

    <Fact>
    Public Sub ShutdownTips_ExitsTheProgramAndOnlyRecordsTheShutdown()
        Dim record = IO.Path.GetTempFileName()
        Environment.SetEnvironmentVariable("ZV_SYSTEM_LOG", record)
        Try
            Dim main = VideoDownloadCapture.My.MyProject.Forms.frmMain
            main.Show()
            Using frm As New VideoDownloadCapture.frmShutdownTips()
                frm.Show()
                frm.btnShutdown.PerformClick()
            End Using
            Assert.True(main.IsDisposed)
            Assert.Equal("ExitWindowsEx 1 0", IO.File.ReadAllText(record).Trim())
        Finally
            Environment.SetEnvironmentVariable("ZV_SYSTEM_LOG", Nothing)
        End Try
    End Sub

End Class
