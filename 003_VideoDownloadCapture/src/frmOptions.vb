Imports System.Math
Imports Microsoft.Win32
Imports System.ComponentModel
Imports System.Collections.Generic
Imports System.Windows.Forms
Imports System.Collections
Imports ZenvitorProgressBar
Imports System.Diagnostics
Imports Microsoft.VisualBasic
Imports System.Drawing
Imports System.Runtime.Serialization.Formatters.Binary

Imports AudioSoundRecorder
Imports GarvoVia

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


    Friend WithEvents Commform1 As commform
    Friend WithEvents lblOutputDownload As System.Windows.Forms.Label
    Friend WithEvents lblOutputConvert As System.Windows.Forms.Label
    Friend WithEvents txtConvertPath As System.Windows.Forms.TextBox
    Friend WithEvents cbConfirmBeforeExiting As System.Windows.Forms.CheckBox
    Friend WithEvents cb_DownloadAuto As System.Windows.Forms.CheckBox
    Friend WithEvents cb_ConvertStopConfirm As System.Windows.Forms.CheckBox
    Friend WithEvents cb_ConvertDeleteConfirm As System.Windows.Forms.CheckBox
    Friend WithEvents cb_DownloadStopConfirm As System.Windows.Forms.CheckBox
    Friend WithEvents cb_DownloadDeleteConfirm As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBoxDownload As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBoxConvert As System.Windows.Forms.GroupBox
    Friend WithEvents btnOK As UC_Button
    Friend WithEvents btnCancel As UC_Button
    Friend WithEvents GroupBoxRecording As System.Windows.Forms.GroupBox
    Friend WithEvents NumericUpDown_RecordSizeKB As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblRecordSizeKB As System.Windows.Forms.Label
    Friend WithEvents cbRecordAutoStart As System.Windows.Forms.CheckBox
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPageGeneral As System.Windows.Forms.TabPage
    Friend WithEvents TabPageScreenRecording As System.Windows.Forms.TabPage
    Friend WithEvents txtDownloadPath As System.Windows.Forms.TextBox
    Friend WithEvents cbMinimizeWhenRecording As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBoxOutputVideoFormat As System.Windows.Forms.GroupBox
    Friend WithEvents lblKbps As System.Windows.Forms.Label
    Private WithEvents lblVideoCodec As System.Windows.Forms.Label
    Private WithEvents cmbVideoCodecs As System.Windows.Forms.ComboBox
    Friend WithEvents cbVideoBitrate As System.Windows.Forms.ComboBox
    Friend WithEvents lblBitrate As System.Windows.Forms.Label
    Friend WithEvents cbVideoFPS As System.Windows.Forms.ComboBox
    Friend WithEvents lblFPS As System.Windows.Forms.Label
    Friend WithEvents GroupBoxOutputAudioFormat As System.Windows.Forms.GroupBox
    Private WithEvents lblAudioCodec As System.Windows.Forms.Label
    Friend WithEvents cmbAudioCodecs As System.Windows.Forms.ComboBox
    Private WithEvents cmbAudioFormat As System.Windows.Forms.ComboBox
    Private WithEvents lblFormat As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents cmbCpuCoreNumber As System.Windows.Forms.ComboBox
    Friend WithEvents lblCpuCoreNumber As System.Windows.Forms.Label
    Friend WithEvents cb_ConvertFinishedPrompt As System.Windows.Forms.CheckBox
    Friend WithEvents cb_ConvertOpenFolder As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBoxForAudio As System.Windows.Forms.GroupBox
    Friend WithEvents lblSeconds As System.Windows.Forms.Label
    Friend WithEvents nudFilter As System.Windows.Forms.NumericUpDown
    Friend WithEvents cbFilter As System.Windows.Forms.CheckBox
    Friend WithEvents cbSplit As System.Windows.Forms.CheckBox
    Friend WithEvents lblMilliseconds As System.Windows.Forms.Label
    Friend WithEvents nudSplit As System.Windows.Forms.NumericUpDown
    Friend WithEvents llSilenceHelp As System.Windows.Forms.LinkLabel
    Friend WithEvents cbSilent As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBoxForScreen As System.Windows.Forms.GroupBox
    Friend WithEvents cbAutoGenerate As System.Windows.Forms.CheckBox
    Friend WithEvents cbRecordMouseCursor As System.Windows.Forms.CheckBox
    Friend WithEvents llMoreCursorSettings As System.Windows.Forms.LinkLabel
    Friend WithEvents CommMain1 As commMain
    Friend WithEvents PanelBG As System.Windows.Forms.Panel
    Friend WithEvents btnBrowseDownloadOutput As System.Windows.Forms.Button
    Friend WithEvents btnBrowseConvertOutput As System.Windows.Forms.Button
    Friend WithEvents cb_DownloadDisableAdult As System.Windows.Forms.CheckBox
    Friend WithEvents TabPageAdvanced As System.Windows.Forms.TabPage
    Friend WithEvents GroupBoxAudioRepeater As System.Windows.Forms.GroupBox
    Friend WithEvents nudAudioRepeater_TotalBuffer As System.Windows.Forms.NumericUpDown
    Friend WithEvents cbAudioRepeater_Priority As System.Windows.Forms.ComboBox
    Friend WithEvents lblAudioRepeater_Priority As System.Windows.Forms.Label
    Friend WithEvents lblAudioRepeater_TotalBuffer As System.Windows.Forms.Label
    Friend WithEvents cbRecordNotice As System.Windows.Forms.CheckBox
    Friend WithEvents NumericUpDown_RecordDuration As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblRecordDuration As System.Windows.Forms.Label


    ''' <summary>
    ''' Private, unlike most controls here, so code outside this class cannot reach this label or
    ''' its right-channel pair directly.
    ''' </summary>
    Private WithEvents labelVuMeterLeft As System.Windows.Forms.Label
    Private WithEvents labelVuMeterRight As System.Windows.Forms.Label
    ''' <summary>
    ''' Public and WithEvents, so any code can assign a new recorder here; Handles clauses bound to
    ''' this field move to the new instance, and the old one stops raising events into this form.
    ''' </summary>
    Public WithEvents asr As AudioSoundRecorder.AudioSoundRecorder
    Private WithEvents lblMaximumDownloads As System.Windows.Forms.Label


	#Region "Fileds"

	#Region "Recorder"
	Private recording_device_array As New ArrayList()
	Private playback_device_array As New ArrayList()

	#End Region

	Private disable_adult_websites As Boolean = False

	Private is_init As Boolean = True

	Private default_playbackDeviceIndex As Short = 0
	Private default_playbackDeviceName As String = ""
	Private default_recordingDeviceIndex As Short = 0
	Private default_recordingDeviceChannelIndex As Short = 0


	''' <summary>
	''' New IntPtr() equals IntPtr.Zero, so both handles are zero until assigned.
	''' </summary>
	Private m_hWndVuMeterLeft As New IntPtr()
	Private m_hWndVuMeterRight As New IntPtr()

	#End Region

	Public Property needRegisterHotkeys As Boolean = False

	Public Sub New()
		InitializeComponent()
	End Sub

	''' <summary>
	''' Clean up any resources being used.
	''' </summary>
	''' <param name="disposing">true if managed resources should be disposed; otherwise, false.</param>
	<System.Diagnostics.DebuggerNonUserCode()>
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
			' The Finally makes sure MyBase.Dispose always runs, even if disposing the components
			' throws.
			Try
				' Managed components are released only on an explicit Dispose, never from the
				' finalizer, and components stays Nothing when the designer created none.
				If disposing AndAlso (Not components Is Nothing) Then
				   components.Dispose()
				End If
			Finally : MyBase.Dispose(disposing)
			End Try
	End Sub


    Private Enum testImageStatus
        Playing = 0
        Stopped = 1
    End Enum

    Private Sub cbRecordMouseCursor_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbRecordMouseCursor.CheckedChanged
        Try
            ' The link to more pointer settings is usable only while pointer recording is checked,
            ' and follows every change of the box.
            llMoreCursorSettings.Enabled = cbRecordMouseCursor.Checked
        Catch ex As Exception
            Tools.log(ex.ToString, True)
        End Try
    End Sub

    Private Sub llOpenSoundDialog_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llOpenSoundDialog.LinkClicked
        Try
            ' A failure to open the sound settings is logged and not rethrown.
            Tools.OpenSystemAudioControlPanl()
        Catch ex As Exception
            Tools.log(ex.ToString, True)
        End Try
    End Sub

End Class
