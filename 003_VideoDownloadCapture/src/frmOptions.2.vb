Imports System.Collections.Generic
Imports System.ComponentModel
Imports System.Windows.Forms
Imports Microsoft.Win32
Imports System.Collections
Imports ZenvitorProgressBar
Imports ZenvitorTrackbar
Imports System.Diagnostics
Imports Microsoft.VisualBasic
Imports System.Drawing

Imports GarvoVia

Imports ZenvitorComboBoxEx.Classes



''' <summary>
''' 选项窗口
''' </summary>
Partial Public Class frmOptions
	Inherits Form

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
End Class
