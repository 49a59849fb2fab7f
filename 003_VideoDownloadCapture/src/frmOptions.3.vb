Imports Microsoft.Win32
Imports System.Runtime.Serialization.Formatters.Binary
Imports com.zenvitor.common.win32
Imports com.zenvitor.common.langpack
Imports com.zenvitor.common.io
Imports com.zenvitor.logging
Imports com.zenvitor.common.net
Imports com.zenvitor.common.application

Partial Public Class frmOptions
    Inherits System.Windows.Forms.Form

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

    ''' <summary>
    ''' Auto-implemented, so it is False until some code sets it.
    ''' </summary>
    Public Property needRegisterHotkeys As Boolean
End Class
