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

    ''' <summary>
    ''' Its Checked state drives txtExcludeType.Enabled through
    ''' cbRecordExcludeFileType_CheckedChanged, which Load also calls directly after filling the
    ''' box.
    ''' </summary>
    Friend WithEvents cbRecordExcludeFileType As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' The text is saved trimmed of surrounding spaces; the box can be edited only while
    ''' cbRecordExcludeFileType is checked.
    ''' </summary>
    Friend WithEvents txtExcludeType As System.Windows.Forms.TextBox
    Friend WithEvents lblOnlyForRTMP As System.Windows.Forms.Label
    Friend WithEvents lblCommaSeparated As System.Windows.Forms.Label
    Friend WithEvents rtbAudioRepeater_Tips As System.Windows.Forms.Label
    Friend WithEvents TabPageHotkey As System.Windows.Forms.TabPage
    ''' <summary>
    ''' Disabling this group disables every hotkey combo and modifier box inside it at once;
    ''' cbHotkeyEnable_CheckedChanged toggles it.
    ''' </summary>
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
    ''' <summary>
    ''' The Ctrl and Alt boxes of each hotkey become the "Ctrl+" and "Alt+" prefixes in HotkeyText,
    ''' always with Ctrl written before Alt.
    ''' </summary>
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
    ''' <summary>
    ''' When unchecked, CheckInput skips the duplicate-key check, but SaveSettings still stores all
    ''' four key texts.
    ''' </summary>
    Friend WithEvents cbHotkeyEnable As System.Windows.Forms.CheckBox
    Friend WithEvents gHotkeyScreenRecording As System.Windows.Forms.GroupBox
    Friend WithEvents lblBosskey As System.Windows.Forms.Label
    ''' <summary>
    ''' The boss key is checked for duplicates together with the start, stop and pause keys.
    ''' </summary>
    Friend WithEvents cmbHotkeyBoss As System.Windows.Forms.ComboBox
    Friend WithEvents hotkeyBossCtrl As System.Windows.Forms.CheckBox
    Friend WithEvents hotkeyBossAlt As System.Windows.Forms.CheckBox
    Friend WithEvents lblHotkeyPlus8 As System.Windows.Forms.Label
    Friend WithEvents lblHotkeyPlus7 As System.Windows.Forms.Label
    Friend WithEvents gRecordingAudioSource As System.Windows.Forms.GroupBox
    Friend WithEvents btnTestSystemSound As System.Windows.Forms.Button
    ''' <summary>
    ''' Both device combos hold AudioSourceItem objects; their ToString text is what SelectDevice
    ''' matches against the saved device and what SaveSettings stores.
    ''' </summary>
    Friend WithEvents cmbRecordingDevice As System.Windows.Forms.ComboBox
    Friend WithEvents cmbPlaybackDevice As System.Windows.Forms.ComboBox
    Friend WithEvents llOpenSoundDialog As System.Windows.Forms.LinkLabel
    Friend WithEvents lblMicrophone As System.Windows.Forms.Label
    Friend WithEvents lblSystemSound As System.Windows.Forms.Label
    ''' <summary>
    ''' The test buttons show image index 0 (testImageStatus.Playing) while no capture runs and
    ''' index 1 (Stopped) while their capture runs.
    ''' </summary>
    Friend WithEvents imaglistTestButton As System.Windows.Forms.ImageList
    Friend WithEvents btnTestDeviceSound As System.Windows.Forms.Button
    Friend WithEvents llHelpBosskey As System.Windows.Forms.LinkLabel

    Friend WithEvents cbShowRecordingBoundary As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' Load clamps the saved count into this control's Minimum and Maximum before assigning it.
    ''' </summary>
    Friend WithEvents nudMaxDownloads As System.Windows.Forms.NumericUpDown
    Friend WithEvents cbRecordDecryptHTTPS As System.Windows.Forms.CheckBox
    Friend WithEvents tabAccounts As System.Windows.Forms.TabPage
    ''' <summary>
    ''' Each account box is paired with its stored account in Accounts(), which Load,
    ''' ChangeLanguageText and SaveSettings all walk.
    ''' </summary>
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
    ''' <summary>
    ''' These buttons raise MyClick, not Click, so the handlers below use Handles btnOK.MyClick and
    ''' btnCancel.MyClick.
    ''' </summary>
    Friend WithEvents btnOK As UC_Button
    Friend WithEvents btnCancel As UC_Button
    Friend WithEvents GroupBoxRecording As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' Load clamps the saved size between 0 and this control's Maximum.
    ''' </summary>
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
    ''' <summary>
    ''' Filled from videoCodecs on every Load; a saved codec not in that list falls back to the
    ''' first entry.
    ''' </summary>
    Private WithEvents cmbVideoCodecs As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' Free text, so any string can be typed; CheckInput requires a positive Integer before
    ''' SaveSettings parses it.
    ''' </summary>
    Friend WithEvents cbVideoBitrate As System.Windows.Forms.ComboBox
    Friend WithEvents lblBitrate As System.Windows.Forms.Label
    ''' <summary>
    ''' Read and written with the invariant culture, so the decimal separator is always a point, as
    ''' in "29.97", whatever the system locale.
    ''' </summary>
    Friend WithEvents cbVideoFPS As System.Windows.Forms.ComboBox
    Friend WithEvents lblFPS As System.Windows.Forms.Label
    Friend WithEvents GroupBoxOutputAudioFormat As System.Windows.Forms.GroupBox
    Private WithEvents lblAudioCodec As System.Windows.Forms.Label
    ''' <summary>
    ''' Items are the keys of default_codec_format in the SortedList's key order, so the list reads
    ''' AAC, MP3, PCM.
    ''' </summary>
    Friend WithEvents cmbAudioCodecs As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' Cleared and refilled from default_codec_format each time the audio codec changes.
    ''' </summary>
    Private WithEvents cmbAudioFormat As System.Windows.Forms.ComboBox
    Private WithEvents lblFormat As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' Index 0 is "Auto" and index n means n cores; SaveSettings stores the index itself, not the
    ''' item text.
    ''' </summary>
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
    ''' <summary>
    ''' Checking this box unchecks cbSplit and the reverse, so at most one of the two is on.
    ''' </summary>
    Friend WithEvents cbSilent As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBoxForScreen As System.Windows.Forms.GroupBox
    Friend WithEvents cbAutoGenerate As System.Windows.Forms.CheckBox
    Friend WithEvents cbRecordMouseCursor As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' Enabled only while cbRecordMouseCursor is checked.
    ''' </summary>
    Friend WithEvents llMoreCursorSettings As System.Windows.Forms.LinkLabel
    Friend WithEvents CommMain1 As commMain
    Friend WithEvents PanelBG As System.Windows.Forms.Panel
    Friend WithEvents btnBrowseDownloadOutput As System.Windows.Forms.Button
    Friend WithEvents btnBrowseConvertOutput As System.Windows.Forms.Button
    Friend WithEvents cb_DownloadDisableAdult As System.Windows.Forms.CheckBox
    Friend WithEvents TabPageAdvanced As System.Windows.Forms.TabPage
    Friend WithEvents GroupBoxAudioRepeater As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' Its value in milliseconds is passed to SetAudioRepeaterArgs on save and again each time a
    ''' sound test starts.
    ''' </summary>
    Friend WithEvents nudAudioRepeater_TotalBuffer As System.Windows.Forms.NumericUpDown
    ''' <summary>
    ''' The selected index is cast straight to the repeater priority enum, so item order must match
    ''' that enum's values.
    ''' </summary>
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
	''' <summary>
	''' Rebuilt on each LoadAudioDevices call in the same order as cmbRecordingDevice's items, so an
	''' index into it is also an index into the combo.
	''' </summary>
	Private recording_device_array As New ArrayList()
	''' <summary>
	''' Rebuilt alongside cmbPlaybackDevice in the same order, so the default index found here
	''' applies to the combo.
	''' </summary>
	Private playback_device_array As New ArrayList()

	#End Region

	''' <summary>
	''' Holds the loaded setting; SaveSettings reads the checkbox rather than this field.
	''' </summary>
	Private disable_adult_websites As Boolean = False

	''' <summary>
	''' True for the whole of Load, so device selections made while filling the combos do not call
	''' StopTest; the Finally in Load sets it back to False.
	''' </summary>
	Private is_init As Boolean = True

	''' <summary>
	''' A position in the filtered list, counted after virtual devices are skipped, so it can be
	''' used as a combo index; it starts at 0.
	''' </summary>
	Private default_playbackDeviceIndex As Short = 0
	Private default_playbackDeviceName As String = ""
	Private default_recordingDeviceIndex As Short = 0
	''' <summary>
	''' Recorded together with default_recordingDeviceIndex when the routing's microphone is found
	''' in the device list.
	''' </summary>
	Private default_recordingDeviceChannelIndex As Short = 0


	''' <summary>
	''' New IntPtr() equals IntPtr.Zero, so both handles are zero until assigned.
	''' </summary>
	Private m_hWndVuMeterLeft As New IntPtr()
	Private m_hWndVuMeterRight As New IntPtr()

	#End Region

	''' <summary>
	''' SaveSettings sets this to True when the enable flag or any of the four hotkey texts differs
	''' from what Config held before the save.
	''' </summary>
	Public Property needRegisterHotkeys As Boolean = False

	''' <summary>
	''' Only the designer controls are built here; every setting is read into them later, in
	''' frmOptions_Load.
	''' </summary>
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


    ''' <summary>
    ''' Used as ImageIndex values for the test buttons in imaglistTestButton.
    ''' </summary>
    Private Enum testImageStatus
        Playing = 0
        Stopped = 1
    End Enum

    ''' <summary>
    ''' Load also calls this directly with a Nothing sender, so the handler reads only the checkbox
    ''' field and never its arguments.
    ''' </summary>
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

#Region "Load and save"
    ''' <summary>Video codecs of the screen recorder, and each audio codec with its formats (the first is its default).</summary>
    Private Shared ReadOnly videoCodecs As String() = {"H.264", "MPEG-4", "WMV"}
    ''' <summary>
    ''' F1 to F12 followed by A to Z, 38 entries; for i = 0 the letter part gives "A" and for i = 25
    ''' "Z". Each text is also a name in the Keys enum, which ParseHotkey depends on.
    ''' </summary>
    Private Shared ReadOnly hotkeyKeys As String() = Enumerable.Range(1, 12).Select(Function(i) "F" & i).Concat(Enumerable.Range(0, 26).Select(Function(i) ChrW(AscW("A"c) + i).ToString())).ToArray()

    ''' <summary>
    ''' Fills every tab from Config, then the audio devices, hotkeys and accounts, and finally
    ''' reapplies the enabling rules; any exception is logged and the remaining steps are skipped.
    ''' </summary>
    Private Sub frmOptions_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            is_init = True
            Me.Icon = My.Resources.logo
            ' Runs before the controls are filled so captions and the account boxes are in the
            ' current language when the dialog first appears.
            ChangeLanguageText()
            ' Built fresh on each Load; cmbAudioCodecs_SelectedIndexChanged returns early while
            ' this is still Nothing.
            default_codec_format = New SortedList()
            ' Each codec maps to a String array of formats, and the codec handler selects the
            ' array's first entry, so the first format listed is the default.
            default_codec_format("MP3") = {"44100 Hz, 128 kbps, Stereo", "44100 Hz, 192 kbps, Stereo", "44100 Hz, 320 kbps, Stereo", "22050 Hz, 64 kbps, Mono"}
            default_codec_format("AAC") = {"44100 Hz, 128 kbps, Stereo", "48000 Hz, 192 kbps, Stereo"}
            default_codec_format("PCM") = {"44100 Hz, 16 bit, Stereo", "22050 Hz, 16 bit, Mono"}

            ' General
            txtDownloadPath.Text = Config.DownloadPath
            txtConvertPath.Text = Config.ConvertPath
            cbConfirmBeforeExiting.Checked = Config.ConfirmBeforeExiting
            cb_DownloadAuto.Checked = Config.DownloadAuto
            cb_DownloadDeleteConfirm.Checked = Config.DownloadDeleteConfirm
            cb_DownloadStopConfirm.Checked = Config.DownloadStopConfirm
            disable_adult_websites = Config.DownloadDisableAdultWebsites
            cb_DownloadDisableAdult.Checked = disable_adult_websites
            ' With a range of 1 to 10, for example, a saved 0 becomes 1 and a saved 50 becomes 10,
            ' so the assignment cannot fall outside the range.
            nudMaxDownloads.Value = Math.Min(nudMaxDownloads.Maximum, Math.Max(nudMaxDownloads.Minimum, Config.DownloadMaxCount))
            cb_ConvertDeleteConfirm.Checked = Config.ConvertDeleteConfirm
            cb_ConvertStopConfirm.Checked = Config.ConvertStopConfirm
            cb_ConvertFinishedPrompt.Checked = Config.ConvertFinishedPrompt
            cb_ConvertOpenFolder.Checked = Config.ConvertOpenFolder
            cmbCpuCoreNumber.Items.Clear()
            cmbCpuCoreNumber.Items.Add("Auto")
            ' Produces "Auto" followed by "1" up to the processor count, so item n is n cores.
            For i As Integer = 1 To Environment.ProcessorCount
                cmbCpuCoreNumber.Items.Add(i.ToString())
            Next
            ' With 8 processors there are 9 items, indices 0 to 8; a saved 12 becomes 8 and a
            ' saved -1 becomes 0, which is Auto.
            cmbCpuCoreNumber.SelectedIndex = Math.Min(Math.Max(0, Config.ConvertCpuCoreNumber), Environment.ProcessorCount)
            cbRecordAutoStart.Checked = Config.RecordAutoStart
            cbRecordDecryptHTTPS.Checked = Config.RecordDecryptHTTPS
            cbRecordNotice.Checked = Config.RecordShowNotice
            NumericUpDown_RecordDuration.Value = Math.Min(NumericUpDown_RecordDuration.Maximum, Math.Max(0, Config.RecordRTMPDuration))
            NumericUpDown_RecordSizeKB.Value = Math.Min(NumericUpDown_RecordSizeKB.Maximum, Math.Max(0, Config.RecordSizeKB))
            cbRecordExcludeFileType.Checked = Config.RecordExcludeFileTypeEnable
            txtExcludeType.Text = Config.RecordExcludeFileType

            ' Screen recording
            cbShowRecordingBoundary.Checked = Config.Recording_ShowBoundary
            cbAutoGenerate.Checked = Config.Recording_AutoGenerateFileName
            cbRecordMouseCursor.Checked = Config.Recording_MouseCursor
            cbMinimizeWhenRecording.Checked = Config.Recording_MinimizeWhenRecording
            cmbVideoCodecs.Items.Clear()
            cmbVideoCodecs.Items.AddRange(videoCodecs)
            ' IndexOf gives -1 for a saved codec not in the list, and Math.Max turns that into 0,
            ' so "H.264" is chosen.
            cmbVideoCodecs.SelectedIndex = Math.Max(0, cmbVideoCodecs.Items.IndexOf(Config.Recording_VideoCodec))
            ' The combo's Text is set rather than an item selected, so a saved bitrate that is not
            ' among the items is still shown.
            cbVideoBitrate.Text = Config.Recording_VideoBitrate.ToString()
            ' Writes the value with the same invariant culture that CheckInput and SaveSettings
            ' use to read it back.
            cbVideoFPS.Text = Config.Recording_VideoFPS.ToString(Globalization.CultureInfo.InvariantCulture)
            cmbAudioCodecs.Items.Clear()
            For Each codec As String In default_codec_format.Keys
                cmbAudioCodecs.Items.Add(codec)
            Next
            ' An unknown saved codec falls back to index 0, which is AAC here because the keys are
            ' sorted, not the first codec written into the table.
            cmbAudioCodecs.SelectedIndex = Math.Max(0, cmbAudioCodecs.Items.IndexOf(Config.Recording_AudioCodec))
            ' Called directly so the format list is filled for the selected codec even if setting
            ' SelectedIndex raised no event; a second run only rebuilds the same list and selects
            ' its first entry again.
            cmbAudioCodecs_SelectedIndexChanged(cmbAudioCodecs, EventArgs.Empty)
            ' The saved format is chosen only when it belongs to the selected codec's list;
            ' otherwise the first format stays selected.
            If cmbAudioFormat.Items.Contains(Config.Recording_AudioFormat) Then cmbAudioFormat.SelectedItem = Config.Recording_AudioFormat
            cbFilter.Checked = Config.Recording_AudioFilterEnable
            nudFilter.Value = Math.Min(nudFilter.Maximum, Math.Max(nudFilter.Minimum, Config.Recording_AudioFilterSeconds))
            cbSplit.Checked = Config.Recording_AudioSplitEnable
            nudSplit.Value = Math.Min(nudSplit.Maximum, Math.Max(nudSplit.Minimum, Config.Recording_AudioSplitMilliseconds))
            cbSilent.Checked = Config.Recording_SkipSilence
            ' Runs while is_init is still True, so the device selections it makes do not trigger
            ' StopTest.
            LoadAudioDevices()

            ' Hotkeys
            For Each cmb As ComboBox In {cmbHotkeyStart, cmbHotkeyStop, cmbHotkeyPause, cmbHotkeyBoss}
                ' The key lists must be filled before LoadHotkey, since it looks the saved key up
                ' with Items.IndexOf.
                cmb.Items.Clear()
                cmb.Items.AddRange(hotkeyKeys)
            Next
            cbHotkeyEnable.Checked = Config.HotkeyEnable
            LoadHotkey(Config.HotkeyStart, cmbHotkeyStart, hotkeyStartCtrl, hotkeyStartAlt)
            LoadHotkey(Config.HotkeyStop, cmbHotkeyStop, hotkeyStopCtrl, hotkeyStopAlt)
            LoadHotkey(Config.HotkeyPause, cmbHotkeyPause, hotkeyPauseCtrl, hotkeyPauseAlt)
            LoadHotkey(Config.HotkeyBoss, cmbHotkeyBoss, hotkeyBossCtrl, hotkeyBossAlt)

            ' Accounts
            ZenvitorAccounts.LoadAccounts()
            For Each pair In Accounts()
                pair.Key.UserName = pair.Value.UserName
                pair.Key.Password = pair.Value.Password
                pair.Key.Viewpassword = pair.Value.ViewPassword
            Next

            ' Advanced
            nudAudioRepeater_TotalBuffer.Value = Math.Min(nudAudioRepeater_TotalBuffer.Maximum, Math.Max(nudAudioRepeater_TotalBuffer.Minimum, Config.AudioRepeater_BufferMs))
            ' The saved priority's numeric value is used as the combo index, the reverse of the
            ' cast in SaveSettings.
            cbAudioRepeater_Priority.SelectedIndex = CInt(Config.AudioRepeater_Priority)

            ' The boxes that enable other controls take effect even where the loaded value raised no CheckedChanged.
            cbRecordMouseCursor_CheckedChanged(Nothing, EventArgs.Empty)
            cbRecordExcludeFileType_CheckedChanged(Nothing, EventArgs.Empty)
            cbFilter_CheckedChanged(Nothing, EventArgs.Empty)
            cbSplit_CheckedChanged(Nothing, EventArgs.Empty)
            cbHotkeyEnable_CheckedChanged(Nothing, EventArgs.Empty)
        Catch ex As Exception
            Tools.log(ex.ToString, True)
        Finally
            ' Runs even after an exception, so later device changes can stop a running test.
            is_init = False
        End Try
    End Sub

    ''' <summary>
    ''' Sets the OK and Cancel captions and asks each account box to update its own texts.
    ''' </summary>
    Public Sub ChangeLanguageText()
        btnOK.Title = Lang.btnOK
        btnCancel.Title = Lang.btnCancel
        Lang.Align2Right(CommMain1, btnCancel, btnOK)
        For Each pair In Accounts()
            pair.Key.ChangeLanguage()
        Next
    End Sub

    ''' <summary>Each account box with the GarvoVia account it shows (ZenvitorAccounts must be loaded).</summary>
    Private Function Accounts() As Dictionary(Of ctl_account, AccountInfo)
        Return New Dictionary(Of ctl_account, AccountInfo) From {
            {accountYouTube, ZenvitorAccounts.YouTube}, {accountFacebook, ZenvitorAccounts.Facebook}, {accountLynda, ZenvitorAccounts.Lynda},
            {accountUdemy, ZenvitorAccounts.Udemy}, {accountFC2, ZenvitorAccounts.FC2}, {accountNicovideo, ZenvitorAccounts.NicoVideo},
            {accountVimeo, ZenvitorAccounts.Vimeo}, {accountNoco, ZenvitorAccounts.NocoVideo}}
    End Function

    ''' <summary>The message for the first value the dialog can't take, or "".</summary>
    Private Function CheckInput() As String
        Dim bitrate As Integer, fps As Decimal
        If Not Integer.TryParse(cbVideoBitrate.Text, bitrate) OrElse bitrate <= 0 Then Return Lang.optInvalidNumber.Replace("[#Value#]", lblBitrate.Text & " " & cbVideoBitrate.Text)
        If Not Decimal.TryParse(cbVideoFPS.Text, Globalization.NumberStyles.Number, Globalization.CultureInfo.InvariantCulture, fps) OrElse fps <= 0 Then Return Lang.optInvalidNumber.Replace("[#Value#]", lblFPS.Text & " " & cbVideoFPS.Text)
        ' Duplicates are checked only while hotkeys are enabled; disabled hotkeys may share keys.
        If cbHotkeyEnable.Checked Then
            Dim keys As New List(Of String)
            For Each key As String In {HotkeyText(cmbHotkeyStart, hotkeyStartCtrl, hotkeyStartAlt), HotkeyText(cmbHotkeyStop, hotkeyStopCtrl, hotkeyStopAlt),
                                       HotkeyText(cmbHotkeyPause, hotkeyPauseCtrl, hotkeyPauseAlt), HotkeyText(cmbHotkeyBoss, hotkeyBossCtrl, hotkeyBossAlt)}
                ' An unset key gives "" from HotkeyText and never counts as a conflict, so several
                ' empty keys are allowed; "Ctrl+F5" given to both start and pause returns the
                ' conflict message with "Ctrl+F5", while "F5" and "Ctrl+F5" differ.
                If key <> "" AndAlso keys.Contains(key) Then Return Lang.optHotkeyConflict.Replace("[#Key#]", key)
                keys.Add(key)
            Next
        End If
        Return ""
    End Function

    ''' <summary>
    ''' Copies every control back into Config and the stored accounts, then pushes the repeater
    ''' values to the audio routing; btnOK runs CheckInput first because the bitrate and FPS Parse
    ''' calls throw on text it rejects.
    ''' </summary>
    Private Sub SaveSettings()
        Config.DownloadPath = txtDownloadPath.Text
        Config.ConvertPath = txtConvertPath.Text
        Config.ConfirmBeforeExiting = cbConfirmBeforeExiting.Checked
        Config.DownloadAuto = cb_DownloadAuto.Checked
        Config.DownloadDeleteConfirm = cb_DownloadDeleteConfirm.Checked
        Config.DownloadStopConfirm = cb_DownloadStopConfirm.Checked
        Config.DownloadDisableAdultWebsites = cb_DownloadDisableAdult.Checked
        Config.DownloadMaxCount = CInt(nudMaxDownloads.Value)
        Config.ConvertDeleteConfirm = cb_ConvertDeleteConfirm.Checked
        Config.ConvertStopConfirm = cb_ConvertStopConfirm.Checked
        Config.ConvertFinishedPrompt = cb_ConvertFinishedPrompt.Checked
        Config.ConvertOpenFolder = cb_ConvertOpenFolder.Checked
        ' Stores the index, so 0 means Auto and n means n cores, matching how Load selects it.
        Config.ConvertCpuCoreNumber = cmbCpuCoreNumber.SelectedIndex
        Config.RecordAutoStart = cbRecordAutoStart.Checked
        Config.RecordDecryptHTTPS = cbRecordDecryptHTTPS.Checked
        Config.RecordShowNotice = cbRecordNotice.Checked
        Config.RecordRTMPDuration = CInt(NumericUpDown_RecordDuration.Value)
        Config.RecordSizeKB = CInt(NumericUpDown_RecordSizeKB.Value)
        Config.RecordExcludeFileTypeEnable = cbRecordExcludeFileType.Checked
        Config.RecordExcludeFileType = txtExcludeType.Text.Trim()

        Config.Recording_ShowBoundary = cbShowRecordingBoundary.Checked
        Config.Recording_AutoGenerateFileName = cbAutoGenerate.Checked
        Config.Recording_MouseCursor = cbRecordMouseCursor.Checked
        Config.Recording_MinimizeWhenRecording = cbMinimizeWhenRecording.Checked
        Config.Recording_VideoCodec = CStr(cmbVideoCodecs.SelectedItem)
        ' Integer.Parse throws on text CheckInput would reject, so this must only run after
        ' CheckInput returned "".
        Config.Recording_VideoBitrate = Integer.Parse(cbVideoBitrate.Text)
        Config.Recording_VideoFPS = Decimal.Parse(cbVideoFPS.Text, Globalization.CultureInfo.InvariantCulture)
        Config.Recording_AudioCodec = CStr(cmbAudioCodecs.SelectedItem)
        Config.Recording_AudioFormat = CStr(cmbAudioFormat.SelectedItem)
        Config.Recording_AudioFilterEnable = cbFilter.Checked
        Config.Recording_AudioFilterSeconds = CInt(nudFilter.Value)
        Config.Recording_AudioSplitEnable = cbSplit.Checked
        Config.Recording_AudioSplitMilliseconds = CInt(nudSplit.Value)
        Config.Recording_SkipSilence = cbSilent.Checked
        ' A device is saved only when one is selected; with an empty list the previous Config
        ' value stays.
        If cmbPlaybackDevice.SelectedItem IsNot Nothing Then Config.Recording_PlaybackDevice = cmbPlaybackDevice.SelectedItem.ToString()
        If cmbRecordingDevice.SelectedItem IsNot Nothing Then Config.Recording_RecordingDevice = cmbRecordingDevice.SelectedItem.ToString()

        ' The old values are taken before they are overwritten so the comparison below can detect
        ' a change.
        Dim hotkeys As String() = {Config.HotkeyStart, Config.HotkeyStop, Config.HotkeyPause, Config.HotkeyBoss}
        Dim enable As Boolean = Config.HotkeyEnable
        Config.HotkeyEnable = cbHotkeyEnable.Checked
        Config.HotkeyStart = HotkeyText(cmbHotkeyStart, hotkeyStartCtrl, hotkeyStartAlt)
        Config.HotkeyStop = HotkeyText(cmbHotkeyStop, hotkeyStopCtrl, hotkeyStopAlt)
        Config.HotkeyPause = HotkeyText(cmbHotkeyPause, hotkeyPauseCtrl, hotkeyPauseAlt)
        Config.HotkeyBoss = HotkeyText(cmbHotkeyBoss, hotkeyBossCtrl, hotkeyBossAlt)
        ' If only Stop changes from "Ctrl+F6" to "Ctrl+F7", SequenceEqual is False and this
        ' becomes True; turning hotkeys on or off with the same keys also gives True, and an
        ' unchanged save gives False.
        needRegisterHotkeys = enable <> Config.HotkeyEnable OrElse Not hotkeys.SequenceEqual({Config.HotkeyStart, Config.HotkeyStop, Config.HotkeyPause, Config.HotkeyBoss})

        ' The box values are copied into the stored accounts before SaveAccounts writes them.
        For Each pair In Accounts()
            pair.Value.UserName = pair.Key.UserName
            pair.Value.Password = pair.Key.Password
            pair.Value.ViewPassword = pair.Key.Viewpassword
        Next
        ZenvitorAccounts.SaveAccounts()

        Config.AudioRepeater_BufferMs = CInt(nudAudioRepeater_TotalBuffer.Value)
        ' Math.Max turns an unselected priority (-1) into the enum value 0.
        Config.AudioRepeater_Priority = CType(Math.Max(0, cbAudioRepeater_Priority.SelectedIndex), EvneTia.EvneTia.AudioRepeaterArgs.Priority)
        ' The new values reach a running audio routing straight away, not only on the next start.
        SetAudioRepeaterArgs(Config.AudioRepeater_BufferMs, Config.AudioRepeater_Priority)
    End Sub

    ''' <summary>Hands the repeater buffer and priority to the audio routing (Func.ACA).</summary>
    Public Shared Sub SetAudioRepeaterArgs(ByVal bufferMs As Integer, ByVal priority As EvneTia.EvneTia.AudioRepeaterArgs.Priority)
        If Func.ACA Is Nothing OrElse Func.ACA.AudioRepeaterArgs Is Nothing Then Return
        Func.ACA.AudioRepeaterArgs.BufferMs = bufferMs
        Func.ACA.AudioRepeaterArgs.PriorityLevel = priority
    End Sub

    ''' <summary>
    ''' Invalid input shows a message and leaves the dialog open; otherwise the settings are copied,
    ''' Config.Save runs, and the dialog closes with OK. An exception is logged and also leaves the
    ''' dialog open.
    ''' </summary>
    Private Sub btnOK_MyClick(sender As Object, e As EventArgs) Handles btnOK.MyClick
        Try
            Dim message As String = CheckInput()
            If message <> "" Then
                Tools.MsgBox.Show(message, MsgboxType.Critical, True)
                Return
            End If
            SaveSettings()
            Config.Save()
            Me.DialogResult = DialogResult.OK
            Me.Close()
        Catch ex As Exception
            Tools.log(ex.ToString, True)
        End Try
    End Sub

    Private Sub btnCancel_MyClick(sender As Object, e As EventArgs) Handles btnCancel.MyClick
        ' Nothing is written: Config keeps the values it had.
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Ends any running sound test when the dialog closes by any path; StopTest returns at once
    ''' when no test runs.
    ''' </summary>
    Private Sub frmOptions_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        StopTest()
    End Sub

    ''' <summary>
    ''' The browser opens at the box's current path; a cancelled dialog leaves the text unchanged,
    ''' and Using disposes the dialog either way.
    ''' </summary>
    Private Sub BrowseFolder(ByVal txt As TextBox)
        Using dlg As New FolderBrowserDialog With {.SelectedPath = txt.Text}
            If dlg.ShowDialog(Me) = DialogResult.OK Then txt.Text = dlg.SelectedPath
        End Using
    End Sub

    Private Sub btnBrowseDownloadOutput_Click(sender As Object, e As EventArgs) Handles btnBrowseDownloadOutput.Click
        BrowseFolder(txtDownloadPath)
    End Sub

    Private Sub btnBrowseConvertOutput_Click(sender As Object, e As EventArgs) Handles btnBrowseConvertOutput.Click
        BrowseFolder(txtConvertPath)
    End Sub

    Private Sub llMoreCursorSettings_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles llMoreCursorSettings.LinkClicked
        ' Opened modally over this form and disposed when it closes.
        Using frm As New frmOptions_Cursor()
            frm.ShowDialog(Me)
        End Using
    End Sub

    Private Sub llHelpBosskey_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles llHelpBosskey.LinkClicked
        Tools.MsgBox.Show(Lang.optBosskeyHelp, MsgboxType.Information, True)
    End Sub
#End Region

#Region "Controls that enable others"
    ''' <summary>
    ''' Enables the exclude list only while its checkbox is checked; Load also calls this directly.
    ''' </summary>
    Private Sub cbRecordExcludeFileType_CheckedChanged(sender As Object, e As EventArgs) Handles cbRecordExcludeFileType.CheckedChanged
        txtExcludeType.Enabled = cbRecordExcludeFileType.Checked
    End Sub

    ''' <summary>
    ''' The filter length can be edited only while the filter is enabled.
    ''' </summary>
    Private Sub cbFilter_CheckedChanged(sender As Object, e As EventArgs) Handles cbFilter.CheckedChanged
        nudFilter.Enabled = cbFilter.Checked
    End Sub

    ''' <summary>Splitting at silences and skipping them exclude each other.</summary>
    Private Sub cbSplit_CheckedChanged(sender As Object, e As EventArgs) Handles cbSplit.CheckedChanged
        ' Unchecking split only disables the length; it does not recheck cbSilent.
        nudSplit.Enabled = cbSplit.Checked
        If cbSplit.Checked Then cbSilent.Checked = False
    End Sub

    Private Sub cbSilent_CheckedChanged(sender As Object, e As EventArgs) Handles cbSilent.CheckedChanged
        ' Unchecking cbSplit here raises cbSplit_CheckedChanged with Checked False, which leaves
        ' cbSilent alone, so the two handlers do not call each other in a loop.
        If cbSilent.Checked Then cbSplit.Checked = False
    End Sub

    Private Sub cbHotkeyEnable_CheckedChanged(sender As Object, e As EventArgs) Handles cbHotkeyEnable.CheckedChanged
        gHotkey.Enabled = cbHotkeyEnable.Checked
    End Sub

    ''' <summary>
    ''' Picking MP3, for example, lists its four formats and selects "44100 Hz, 128 kbps, Stereo";
    ''' the early return covers calls before Load builds the table and an empty selection.
    ''' </summary>
    Private Sub cmbAudioCodecs_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbAudioCodecs.SelectedIndexChanged
        If cmbAudioCodecs.SelectedItem Is Nothing OrElse default_codec_format Is Nothing Then Return
        cmbAudioFormat.Items.Clear()
        ' The SortedList returns Object, so the array is cast back to String() before AddRange.
        cmbAudioFormat.Items.AddRange(CType(default_codec_format(cmbAudioCodecs.SelectedItem), String()))
        cmbAudioFormat.SelectedIndex = 0
    End Sub
#End Region

#Region "Hotkeys"
    ''' <summary>
    ''' "Ctrl+Alt+F7" splits into {"Ctrl", "Alt", "F7"}, checking both boxes and selecting F7; ""
    ''' splits into {""}, so both boxes are cleared and IndexOf gives -1, leaving no key selected.
    ''' </summary>
    Private Sub LoadHotkey(ByVal text As String, ByVal cmb As ComboBox, ByVal ctrl As CheckBox, ByVal alt As CheckBox)
        Dim parts As String() = text.Split("+"c)
        ctrl.Checked = parts.Contains("Ctrl")
        alt.Checked = parts.Contains("Alt")
        cmb.SelectedIndex = cmb.Items.IndexOf(parts.Last())
    End Sub

    ''' <summary>
    ''' Builds the same text LoadHotkey and ParseHotkey read, Ctrl before Alt; F7 with only Alt
    ''' checked gives "Alt+F7", and no selected key gives "" whatever the modifiers.
    ''' </summary>
    Private Function HotkeyText(ByVal cmb As ComboBox, ByVal ctrl As CheckBox, ByVal alt As CheckBox) As String
        If cmb.SelectedIndex = -1 Then Return ""
        Return If(ctrl.Checked, "Ctrl+", "") & If(alt.Checked, "Alt+", "") & cmb.SelectedItem.ToString()
    End Function

    ''' <summary>The key with its modifiers for a hotkey text such as "Ctrl+Alt+F7" (Keys.None for "").</summary>
    Public Shared Function ParseHotkey(ByVal text As String) As Keys
        Dim key As Keys = Keys.None
        For Each part As String In text.Split("+"c)
            Select Case part
                ' Empty parts, from "" or a doubled "+", are skipped, so "" returns Keys.None.
                Case "" : Continue For
                Case "Ctrl" : key = key Or Keys.Control
                Case "Alt" : key = key Or Keys.Alt
                Case Else : key = key Or CType([Enum].Parse(GetType(Keys), part), Keys)
            End Select
        Next
        Return key
    End Function
#End Region

#Region "Audio devices and the sound test"
    ''' <summary>The test button whose capture runs, or Nothing.</summary>
    Private testButton As Button = Nothing

    ''' <summary>
    ''' Lists the devices that Func.ACA found, leaving out the virtual device as 001's test window does, and selects the
    ''' saved ones, else the default speakers and the first microphone.
    ''' </summary>
    Private Sub LoadAudioDevices()
        cmbPlaybackDevice.Items.Clear()
        cmbRecordingDevice.Items.Clear()
        playback_device_array.Clear()
        recording_device_array.Clear()
        ' Without the routing object both combos stay empty and no device is selected.
        If Func.ACA Is Nothing Then Return
        asr.InitRecordingSystem()
        If Func.ACA.PlaybackDevice.Devices IsNot Nothing Then
            For Each d As EvneTia.EvneTia.PlaybackDeviceInfo In Func.ACA.PlaybackDevice.Devices
                If d.DeviceType = EvneTia.EvneTia.DeviceType.Playback_ZenvitorDevice Then Continue For
                If d.DeviceType = EvneTia.EvneTia.DeviceType.Playback_SpeakersDefault Then
                    ' With devices [virtual, default speakers, headphones], the virtual one is
                    ' skipped, so the default speakers get index 0, their place in the combo.
                    default_playbackDeviceIndex = CShort(playback_device_array.Count)
                    default_playbackDeviceName = d.FullName
                End If
                playback_device_array.Add(New AudioSourceItemPlaybackDevice(d.ID, d.FullName))
            Next
        End If
        If Func.ACA.RecordingDevice.Devices IsNot Nothing Then
            For Each d As EvneTia.EvneTia.RecordingDeviceInfo In Func.ACA.RecordingDevice.Devices
                If d.DeviceType = EvneTia.EvneTia.DeviceType.Recording_ZenvitorDevice Then Continue For
                ' The routing's microphone is matched by both device ID and channel ID, since one
                ' device can list several channels.
                If d.ID = Func.ACA.RecordingDevice.MicrophoneID AndAlso d.ChannelID = Func.ACA.RecordingDevice.MicrophoneChannelID Then
                    default_recordingDeviceIndex = CShort(recording_device_array.Count)
                    default_recordingDeviceChannelIndex = CShort(d.ChannelID)
                End If
                recording_device_array.Add(New AudioSourceItemRecordingDevice(d.ID, d.FullName, d.ChannelID, d.ChannelName, d.ChannelType))
            Next
        End If
        cmbPlaybackDevice.Items.AddRange(playback_device_array.ToArray())
        cmbRecordingDevice.Items.AddRange(recording_device_array.ToArray())
        SelectDevice(cmbPlaybackDevice, Config.Recording_PlaybackDevice, default_playbackDeviceIndex)
        SelectDevice(cmbRecordingDevice, Config.Recording_RecordingDevice, default_recordingDeviceIndex)
    End Sub

    ''' <summary>
    ''' The loop does not stop at a match, so the last item with the saved text wins; with no match
    ''' the default index is clamped, so a default of 3 with 2 items selects index 1.
    ''' </summary>
    Private Sub SelectDevice(ByVal cmb As ComboBox, ByVal saved As String, ByVal defaultIndex As Integer)
        If cmb.Items.Count = 0 Then Return
        Dim index As Integer = -1
        For i As Integer = 0 To cmb.Items.Count - 1
            If cmb.Items(i).ToString() = saved Then index = i
        Next
        cmb.SelectedIndex = If(index >= 0, index, Math.Min(defaultIndex, cmb.Items.Count - 1))
    End Sub

    ''' <summary>A new device choice ends the running test, which used the old one.</summary>
    Private Sub cmbPlaybackDevice_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbPlaybackDevice.SelectedIndexChanged
        ' Ignored while Load fills the combos, so only a user's change ends a running test.
        If Not is_init Then StopTest()
    End Sub

    Private Sub cmbRecordingDevice_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbRecordingDevice.SelectedIndexChanged
        If Not is_init Then StopTest()
    End Sub

    Private Sub btnTestSystemSound_Click(sender As Object, e As EventArgs) Handles btnTestSystemSound.Click
        StartTest(btnTestSystemSound, EvneTia.EvneTia.RecordFrom.SystemSound)
    End Sub

    Private Sub btnTestDeviceSound_Click(sender As Object, e As EventArgs) Handles btnTestDeviceSound.Click
        StartTest(btnTestDeviceSound, EvneTia.EvneTia.RecordFrom.DeviceSound)
    End Sub

    ''' <summary>Starts capturing from the system sound (through the virtual device) or the chosen microphone; a second click stops it.</summary>
    Private Sub StartTest(ByVal btn As Button, ByVal from As EvneTia.EvneTia.RecordFrom)
        Try
            Dim running As Button = testButton
            StopTest()
            If running Is btn OrElse Func.ACA Is Nothing Then Return
            ' The meters are created once, on the first test, and their handles are reused
            ' afterwards.
            If m_hWndVuMeterLeft = IntPtr.Zero Then
                m_hWndVuMeterLeft = CreateVuMeter(labelVuMeterLeft)
                m_hWndVuMeterRight = CreateVuMeter(labelVuMeterRight)
            End If
            ' Uses the current, unsaved control values, so the test follows edits made before OK.
            SetAudioRepeaterArgs(CInt(nudAudioRepeater_TotalBuffer.Value), CType(Math.Max(0, cbAudioRepeater_Priority.SelectedIndex), EvneTia.EvneTia.AudioRepeaterArgs.Priority))
            ' Mode and WAV format are set before any Start call.
            asr.SetRecordingMode(enumRecordingModes.Progressive)
            asr.EncodeFormatForRecording = enumEncodingFormats.WAV
            Dim errcd As enumErrorCodes
            If from = EvneTia.EvneTia.RecordFrom.DeviceSound Then
                Func.ACA.Start(from)
                ' Without a selected microphone item, the routing's own microphone ID and channel
                ' are used instead.
                Dim mic = TryCast(cmbRecordingDevice.SelectedItem, AudioSourceItemRecordingDevice)
                If mic Is Nothing Then
                    errcd = asr.StartFromDirectSoundDevice(Func.ACA.RecordingDevice.MicrophoneID, Func.ACA.RecordingDevice.MicrophoneChannelID, "")
                Else
                    errcd = asr.StartFromDirectSoundDevice(mic.DeviceIndex, mic.ChannelIndex, "")
                End If
            Else
                ' A failed repeater start is logged, yet recording from the virtual device is
                ' still attempted; its error code decides the outcome.
                If Not Func.ACA.Start(from) Then Tools.log("Sound test: audio repeater: " & EvneTia.EvneTia.CoreAudio.AudioRepeater.LastError, True)
                errcd = asr.StartFromDirectSoundDevice(Func.ACA.RecordingDevice.VirtualRecordingDevice_ID, Func.ACA.RecordingDevice.VirtualRecordingDevice_Channel_ID, "")
            End If
            ' On an error the routing is stopped and testButton stays Nothing, so the button keeps
            ' its idle image and a later click starts afresh.
            If errcd <> enumErrorCodes.ERR_NOERROR Then
                Tools.log("Sound test: " & errcd.ToString(), True)
                Func.ACA.Stop()
                Return
            End If
            ' Recorded only after a successful start, so StopTest and the VU handler act only on a
            ' running capture.
            testButton = btn
            btn.ImageIndex = testImageStatus.Stopped
        Catch ex As Exception
            Tools.log(ex.ToString, True)
        End Try
    End Sub

    ''' <summary>
    ''' Clears testButton before stopping, so VU events arriving during the stop are ignored;
    ''' afterwards both bars are set to 0.
    ''' </summary>
    Private Sub StopTest()
        If testButton Is Nothing Then Return
        Try
            testButton.ImageIndex = testImageStatus.Playing
            testButton = Nothing
            asr.Stop()
            Func.ACA.Stop()
            asr.GraphicBarsManager.SetValue(m_hWndVuMeterLeft, 0)
            asr.GraphicBarsManager.SetValue(m_hWndVuMeterRight, 0)
        Catch ex As Exception
            Tools.log(ex.ToString, True)
        End Try
    End Sub

    ''' <summary>A bar meter in the audio group at the place of the (hidden) label.</summary>
    Private Function CreateVuMeter(ByVal ctrlPosition As Label) As IntPtr
        asr.DisplayVUMeter.Create(IntPtr.Zero)
        Dim ptr As IntPtr = asr.GraphicBarsManager.Create(gRecordingAudioSource.Handle, ctrlPosition.Left, ctrlPosition.Top, ctrlPosition.Width, ctrlPosition.Height)
        asr.GraphicBarsManager.SetRange(ptr, 0, 32767)
        Dim graphicSettings As New GRAPHIC_BAR_SETTINGS()
        ' The current settings are read first so only the four fields changed here differ when
        ' they are written back.
        asr.GraphicBarsManager.GetGraphicalSettings(ptr, graphicSettings)
        graphicSettings.bAutomaticDrop = True
        graphicSettings.bSmoothing = False
        graphicSettings.bAppearance3d = False
        graphicSettings.nOrientation = enumGraphicBarOrientations.BarHorizontal
        asr.GraphicBarsManager.SetGraphicalSettings(ptr, graphicSettings)
        Return ptr
    End Function

    ''' <summary>
    ''' Events arriving while no test runs are ignored, so the bars stay at the 0 StopTest left them
    ''' at.
    ''' </summary>
    Private Sub asr_VUMeterValueChange(ByVal sender As Object, ByVal e As VUMeterValueChangeEventArgs) Handles asr.VUMeterValueChange
        If testButton Is Nothing Then Return
        asr.GraphicBarsManager.SetValue(m_hWndVuMeterLeft, e.nPeakLeft)
        asr.GraphicBarsManager.SetValue(m_hWndVuMeterRight, e.nPeakRight)
    End Sub
#End Region

End Class
