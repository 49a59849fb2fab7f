Imports System.Math
Imports Microsoft.Win32
Imports System.ComponentModel

Imports AudioSoundRecorder
Imports ZenvitorPerformance

<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmOptions
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The container stays Nothing until something is assigned to it, so code that disposes through
    ''' it has to allow for a Nothing value.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    Friend WithEvents cbRecordExcludeFileType As System.Windows.Forms.CheckBox
    Friend WithEvents txtExcludeType As System.Windows.Forms.TextBox
    Friend WithEvents lblOnlyForRTMP As System.Windows.Forms.Label
    Friend WithEvents lblCommaSeparated As System.Windows.Forms.Label
    Friend WithEvents rtbAudioRepeater_Tips As System.Windows.Forms.Label
    Friend WithEvents TabPageHotkey As System.Windows.Forms.TabPage
    Friend WithEvents gHotkey As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' Each hotkey combo reads -1 when nothing is picked, so a key must be checked for a selection
    ''' before it is used.
    ''' </summary>
    Friend WithEvents cmbHotkeyStop As System.Windows.Forms.ComboBox
    Friend WithEvents cmbHotkeyPause As System.Windows.Forms.ComboBox
    Friend WithEvents cmbHotkeyStart As System.Windows.Forms.ComboBox
    Friend WithEvents lblHotkeyPlus6 As System.Windows.Forms.Label
    Friend WithEvents lblHotkeyPlus5 As System.Windows.Forms.Label
    Friend WithEvents hotkeyStopAlt As System.Windows.Forms.CheckBox
    Friend WithEvents hotkeyStopCtrl As System.Windows.Forms.CheckBox
    Friend WithEvents lblHotkeyPlus4 As System.Windows.Forms.Label
    Friend WithEvents lblHotkeyPlus3 As System.Windows.Forms.Label
    Friend WithEvents hotkeyPauseAlt As System.Windows.Forms.CheckBox
    Friend WithEvents hotkeyPauseCtrl As System.Windows.Forms.CheckBox
    Friend WithEvents lblHotkeyPlus2 As System.Windows.Forms.Label
    Friend WithEvents lblHotkeyPlus1 As System.Windows.Forms.Label
    Friend WithEvents hotkeyStartAlt As System.Windows.Forms.CheckBox
    Friend WithEvents hotkeyStartCtrl As System.Windows.Forms.CheckBox
    Friend WithEvents lblHotKeyPauseRecording As System.Windows.Forms.Label
    Friend WithEvents lblHotKeyStartRecording As System.Windows.Forms.Label
    Friend WithEvents lblHotKeyStopRecording As System.Windows.Forms.Label
    Friend WithEvents cbHotkeyEnable As System.Windows.Forms.CheckBox
    Friend WithEvents gHotkeyScreenRecording As System.Windows.Forms.GroupBox
    Friend WithEvents lblBosskey As System.Windows.Forms.Label
    Friend WithEvents cmbHotkeyBoss As System.Windows.Forms.ComboBox
    Friend WithEvents hotkeyBossCtrl As System.Windows.Forms.CheckBox
    Friend WithEvents hotkeyBossAlt As System.Windows.Forms.CheckBox
    Friend WithEvents lblHotkeyPlus8 As System.Windows.Forms.Label
    Friend WithEvents lblHotkeyPlus7 As System.Windows.Forms.Label
    Friend WithEvents gRecordingAudioSource As System.Windows.Forms.GroupBox
    Friend WithEvents btnTestSystemSound As System.Windows.Forms.Button
    Friend WithEvents cmbRecordingDevice As System.Windows.Forms.ComboBox
    Friend WithEvents cmbPlaybackDevice As System.Windows.Forms.ComboBox
    Friend WithEvents llOpenSoundDialog As System.Windows.Forms.LinkLabel
    Friend WithEvents lblMicrophone As System.Windows.Forms.Label
    Friend WithEvents lblSystemSound As System.Windows.Forms.Label
    Friend WithEvents imaglistTestButton As System.Windows.Forms.ImageList
    Friend WithEvents btnTestDeviceSound As System.Windows.Forms.Button
    Friend WithEvents llHelpBosskey As System.Windows.Forms.LinkLabel

    Friend WithEvents cbShowRecordingBoundary As System.Windows.Forms.CheckBox
    Friend WithEvents nudMaxDownloads As System.Windows.Forms.NumericUpDown
    Friend WithEvents cbRecordDecryptHTTPS As System.Windows.Forms.CheckBox
    Friend WithEvents tabAccounts As System.Windows.Forms.TabPage
    Friend WithEvents accountFacebook As ctl_account
    Friend WithEvents accountFC2 As ctl_account
    Friend WithEvents accountUdemy As ctl_account
    Friend WithEvents accountLynda As ctl_account
    Friend WithEvents accountYouTube As ctl_account
    Friend WithEvents accountNicovideo As ctl_account
    Friend WithEvents accountVimeo As ctl_account
    Friend WithEvents accountNoco As ctl_account
    ''' <summary>
    ''' SortedList keeps its entries ordered by key and throws ArgumentException when Add meets a
    ''' key it already holds. Assigning through the indexer replaces the existing value instead.
    ''' </summary>
    Private default_codec_format As System.Collections.SortedList
End Class
