<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctl_VideoDownload
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents txtUrl As System.Windows.Forms.TextBox
    Friend WithEvents imageListDownload As System.Windows.Forms.ImageList
    Friend WithEvents cmsDownload As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents menuStart As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuPause As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lvDownload As VideoDownloadCapture.MyListView
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents menuRemove As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PanelURL As VideoDownloadCapture.ctl_panel_textbox
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox6 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox7 As System.Windows.Forms.PictureBox
    Friend WithEvents cmsSearch As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents AddToDownloadToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents picSearchLoading As System.Windows.Forms.PictureBox
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents menuOpenFolder As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuPlay As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuConvert As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PanelSearchKeyWords As VideoDownloadCapture.ctl_panel_textbox
    Friend WithEvents txtKeywords As System.Windows.Forms.TextBox
    Friend WithEvents toolTips As System.Windows.Forms.ToolTip
    Friend WithEvents picLoading As System.Windows.Forms.PictureBox
    Friend WithEvents ToolStripMenuItem7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents PreviewToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuShowlog As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CommMainSearch As commMain
    Friend WithEvents btnSearch As System.Windows.Forms.PictureBox
    Friend WithEvents websiteSource As VideoDownloadCapture.mySource
    Friend WithEvents Panel_ShowSearchResult As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents btnAddToDownload As VideoDownloadCapture.UC_Button
    Friend WithEvents btnPlay As VideoDownloadCapture.UC_Button
    Friend WithEvents btnAddBatchURLs As VideoDownloadCapture.UC_Button
    Friend WithEvents llRecordOnOff As System.Windows.Forms.LinkLabel
    Friend WithEvents picRecordingStatus As System.Windows.Forms.PictureBox
    Friend WithEvents menuFileInformation As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctlLatestNews As VideoDownloadCapture.ctl_get_latest_news
    Friend WithEvents llAdvancedRecorder As System.Windows.Forms.LinkLabel
    Friend WithEvents btnOpenFolder As VideoDownloadCapture.UC_Button
    Friend WithEvents menuITunes As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmbRecommendVideoChannel As System.Windows.Forms.ComboBox
    Friend WithEvents ctlSearchDuration As ctl_search_duration
    Friend WithEvents menuRename As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuClear As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents sc As SplitContainer
    Friend WithEvents btnCollapseExpandSearch As System.Windows.Forms.PictureBox
    Friend WithEvents menuDelete As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As ToolStripSeparator
    Friend WithEvents ToolStripMenuItem2 As ToolStripSeparator
    Friend WithEvents btnDownloadFormartSelect As PictureBox
    Friend WithEvents timerAutoSaveDownloadTask As System.Windows.Forms.Timer
    Friend WithEvents btnPasteUrl As PictureBox
    Friend WithEvents menuAddToMobile As ToolStripMenuItem
End Class
