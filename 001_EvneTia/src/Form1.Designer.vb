<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Form 覆寫 Dispose 以清除元件清單。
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

    '為 Windows Form 設計工具的必要項
    Private components As System.ComponentModel.IContainer

    '注意: 以下為 Windows Form 設計工具所需的程序
    '可以使用 Windows Form 設計工具進行修改。
    '請不要使用程式碼編輯器進行修改。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.RichTextBox1 = New System.Windows.Forms.RichTextBox()
        Me.AudioSoundRecorder1 = New AudioSoundRecorder.AudioSoundRecorder()
        Me.cbRecordFromSystemSound = New System.Windows.Forms.CheckBox()
        Me.cbRecordFromMicrophone = New System.Windows.Forms.CheckBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.labelVuMeterLeft = New System.Windows.Forms.Label()
        Me.labelVuMeterRight = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.cmbRecordingDevice = New System.Windows.Forms.ComboBox()
        Me.cmbPlaybackDevice = New System.Windows.Forms.ComboBox()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'RichTextBox1
        '
        Me.RichTextBox1.Dock = System.Windows.Forms.DockStyle.Top
        Me.RichTextBox1.Font = New System.Drawing.Font("微软雅黑", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RichTextBox1.Location = New System.Drawing.Point(0, 0)
        Me.RichTextBox1.Name = "RichTextBox1"
        Me.RichTextBox1.Size = New System.Drawing.Size(766, 813)
        Me.RichTextBox1.TabIndex = 58
        Me.RichTextBox1.Text = ""
        '
        'AudioSoundRecorder1
        '
        Me.AudioSoundRecorder1.EncodeAacCustomString = Nothing
        Me.AudioSoundRecorder1.EncodeAacMode = AudioSoundRecorder.enumAacEncodeModes.AacEncodeCBR
        Me.AudioSoundRecorder1.EncodeAacQuality = 0.0!
        Me.AudioSoundRecorder1.EncodeAacWrapInMP4 = False
        Me.AudioSoundRecorder1.EncodeFormatForCdRipping = AudioSoundRecorder.enumEncodingFormats.MP3
        Me.AudioSoundRecorder1.EncodeFormatForExporting = AudioSoundRecorder.enumEncodingFormats.MP3
        Me.AudioSoundRecorder1.EncodeFormatForRecording = AudioSoundRecorder.enumEncodingFormats.MP3
        Me.AudioSoundRecorder1.EncodeMp3ABR = 0
        Me.AudioSoundRecorder1.EncodeMp3CBR = 0
        Me.AudioSoundRecorder1.EncodeMp3CustomString = Nothing
        Me.AudioSoundRecorder1.EncodeMp3Downmix = False
        Me.AudioSoundRecorder1.EncodeMp3Mode = AudioSoundRecorder.enumMp3EncodeModes.EncodeBestQuality
        Me.AudioSoundRecorder1.EncodeMp3Presets = AudioSoundRecorder.enumMp3EncodePresets.EncodeBestQuality
        Me.AudioSoundRecorder1.EncodeOggBitrate = -1
        Me.AudioSoundRecorder1.EncodeOggCustomString = ""
        Me.AudioSoundRecorder1.EncodeOggDownmix = False
        Me.AudioSoundRecorder1.EncodeOggMode = AudioSoundRecorder.enumOggEncodeModes.EncodeOggBitrate
        Me.AudioSoundRecorder1.EncodeOggQuality = 3.0!
        Me.AudioSoundRecorder1.EncodeOggResampleFreq = -1
        Me.AudioSoundRecorder1.EncodeWmaCBR = -1
        Me.AudioSoundRecorder1.EncodeWmaMode = AudioSoundRecorder.enumWmaEncodeModes.EncodeWmaCBR
        Me.AudioSoundRecorder1.EncodeWmaVBRQuality = CType(100, UShort)
        Me.AudioSoundRecorder1.Location = New System.Drawing.Point(468, 12)
        Me.AudioSoundRecorder1.Name = "AudioSoundRecorder1"
        Me.AudioSoundRecorder1.SilenceThreshold = CType(0, Short)
        Me.AudioSoundRecorder1.Size = New System.Drawing.Size(48, 48)
        Me.AudioSoundRecorder1.TabIndex = 59
        '
        'cbRecordFromSystemSound
        '
        Me.cbRecordFromSystemSound.AutoSize = True
        Me.cbRecordFromSystemSound.Location = New System.Drawing.Point(19, 28)
        Me.cbRecordFromSystemSound.Name = "cbRecordFromSystemSound"
        Me.cbRecordFromSystemSound.Size = New System.Drawing.Size(166, 18)
        Me.cbRecordFromSystemSound.TabIndex = 60
        Me.cbRecordFromSystemSound.Text = "System Sound (What U Hear)"
        Me.cbRecordFromSystemSound.UseVisualStyleBackColor = True
        '
        'cbRecordFromMicrophone
        '
        Me.cbRecordFromMicrophone.AutoSize = True
        Me.cbRecordFromMicrophone.Location = New System.Drawing.Point(367, 36)
        Me.cbRecordFromMicrophone.Name = "cbRecordFromMicrophone"
        Me.cbRecordFromMicrophone.Size = New System.Drawing.Size(82, 18)
        Me.cbRecordFromMicrophone.TabIndex = 61
        Me.cbRecordFromMicrophone.Text = "Microphone"
        Me.cbRecordFromMicrophone.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Button2)
        Me.GroupBox1.Controls.Add(Me.labelVuMeterLeft)
        Me.GroupBox1.Controls.Add(Me.labelVuMeterRight)
        Me.GroupBox1.Controls.Add(Me.Button1)
        Me.GroupBox1.Controls.Add(Me.cmbRecordingDevice)
        Me.GroupBox1.Controls.Add(Me.cmbPlaybackDevice)
        Me.GroupBox1.Controls.Add(Me.cbRecordFromSystemSound)
        Me.GroupBox1.Controls.Add(Me.cbRecordFromMicrophone)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 830)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(709, 116)
        Me.GroupBox1.TabIndex = 62
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Audio Source"
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(245, 22)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(75, 23)
        Me.Button2.TabIndex = 68
        Me.Button2.Text = "Button2"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'labelVuMeterLeft
        '
        Me.labelVuMeterLeft.BackColor = System.Drawing.Color.Black
        Me.labelVuMeterLeft.Location = New System.Drawing.Point(372, 92)
        Me.labelVuMeterLeft.Name = "labelVuMeterLeft"
        Me.labelVuMeterLeft.Size = New System.Drawing.Size(241, 10)
        Me.labelVuMeterLeft.TabIndex = 66
        '
        'labelVuMeterRight
        '
        Me.labelVuMeterRight.BackColor = System.Drawing.Color.Black
        Me.labelVuMeterRight.Location = New System.Drawing.Point(372, 103)
        Me.labelVuMeterRight.Name = "labelVuMeterRight"
        Me.labelVuMeterRight.Size = New System.Drawing.Size(241, 10)
        Me.labelVuMeterRight.TabIndex = 67
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(628, 90)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 23)
        Me.Button1.TabIndex = 65
        Me.Button1.Text = "Test"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'cmbRecordingDevice
        '
        Me.cmbRecordingDevice.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbRecordingDevice.Enabled = False
        Me.cmbRecordingDevice.FormattingEnabled = True
        Me.cmbRecordingDevice.Location = New System.Drawing.Point(396, 59)
        Me.cmbRecordingDevice.Name = "cmbRecordingDevice"
        Me.cmbRecordingDevice.Size = New System.Drawing.Size(290, 21)
        Me.cmbRecordingDevice.TabIndex = 63
        '
        'cmbPlaybackDevice
        '
        Me.cmbPlaybackDevice.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPlaybackDevice.Enabled = False
        Me.cmbPlaybackDevice.FormattingEnabled = True
        Me.cmbPlaybackDevice.Location = New System.Drawing.Point(48, 51)
        Me.cmbPlaybackDevice.Name = "cmbPlaybackDevice"
        Me.cmbPlaybackDevice.Size = New System.Drawing.Size(290, 21)
        Me.cmbPlaybackDevice.TabIndex = 62
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(766, 959)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.AudioSoundRecorder1)
        Me.Controls.Add(Me.RichTextBox1)
        Me.Name = "Form1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Form1"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents RichTextBox1 As System.Windows.Forms.RichTextBox
    Friend WithEvents AudioSoundRecorder1 As AudioSoundRecorder.AudioSoundRecorder
    Friend WithEvents cbRecordFromSystemSound As System.Windows.Forms.CheckBox
    Friend WithEvents cbRecordFromMicrophone As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cmbRecordingDevice As System.Windows.Forms.ComboBox
    Friend WithEvents cmbPlaybackDevice As System.Windows.Forms.ComboBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Private WithEvents labelVuMeterRight As System.Windows.Forms.Label
    Private WithEvents labelVuMeterLeft As System.Windows.Forms.Label
    Friend WithEvents Button2 As System.Windows.Forms.Button

End Class
