''' <summary>
''' The download tab of the main window: ctl_VideoDownload, with the built-in browser and the floating
''' tips it opens.
''' </summary>
Partial Class frmMain

    Public WithEvents tabDownload As ctl_VideoDownload
    Public frmBrowser As frmWebbrowser
    Public formFloatTips As frmFloatTips

    Private Sub InitDownloadTab()
        tabDownload = New ctl_VideoDownload With {.Dock = DockStyle.Fill}
        pnlContent.Controls.Add(tabDownload)
        ' Init adds the list's columns, which ChangeLanguageText names.
        tabDownload.Init()
        tabDownload.ChangeLanguageText()
    End Sub

    Private Sub ShowDownloadTab(ByVal visible As Boolean)
        tabDownload.Visible = visible
    End Sub

    Private Sub SaveDownloadTab()
        tabDownload.SaveDownloadTask(False)
        Tools.Cache.SaveCacheSearch()
        If frmBrowser IsNot Nothing Then frmBrowser.Close()
    End Sub

    Private Sub tabDownload_Add2Convert(ByVal fullName As String()) Handles tabDownload.Add2Convert
        Add2Convert(fullName)
    End Sub

End Class
