' Dialog that edits one conversion preset within the choices its profile offers. The constructor
' copies the preset into the controls, and ReBuild fills each combo box from a comma-separated
' list and selects the preset's value. Change handlers keep dependent controls in step: size
' fields, the custom bitrate box, the audio option lists and the DVD checkboxes. On OK the control
' texts are written back into Preset with units removed, the preset is saved and DialogResult is
' set; Cancel only sets DialogResult.
Imports System.Text.RegularExpressions
Imports Converter
Imports Converter.Profile

Public Class frmPresetEdit
    Property ProfileInfo As ProfileInfo
    Property Preset As Preset
    Property isAddNew As Boolean = False
    ''' <summary>
    ''' Form heights for the two layouts; the DVD layout is 42 pixels taller to make room for the
    ''' two DVD checkboxes.
    ''' </summary>
    Dim heightNormal As Integer = 415
    Dim heightDVD As Integer = 457
    Sub New(ByVal _ProfileInfo As ProfileInfo, ByVal _Prest As Preset, Optional ByVal AddNew As Boolean = False)
        InitializeComponent()
        'store preset object
        Me.isAddNew = AddNew
        Me.Preset = _Prest
        Me.ProfileInfo = _ProfileInfo
        Me.lblName.Text = "(" & Me.ProfileInfo.Format & ") " & Me.Preset.PresetName
        Me.Text = Me.ProfileInfo.Format
        If (AddNew) Then
            ' The image name is set before the GetPresetImage lookup below, so a new preset shows
            ' the "custom" image.
            Me.Preset.ImageName = "custom"
            Me.txtTitle.Text = "Custom"
            Me.lblName.Visible = False
            Me.txtTitle.Visible = True
        End If
        'default image
        Me.picImage.Image = GetPresetImage(Me.Preset.ImageName)

        'Check DVD
        If Me.ProfileInfo.Format = "DVD" And Me.Preset.PresetName.Contains("DVD") Then
            ' Both tests must hold: the profile format is "DVD" and the preset name contains
            ' "DVD". Otherwise the checkboxes stay hidden, and btnOK_Click will not copy them
            ' back.
            Me.Height = Me.heightDVD
            Me.cbDVDfolder.Visible = True
            Me.cbDVDiso.Visible = True
            Me.cbDVDfolder.Checked = Me.Preset.dvdCreateForder
            Me.cbDVDiso.Checked = Me.Preset.dvdCreateISO
        Else
            Me.Height = Me.heightNormal
            Me.cbDVDfolder.Visible = False
            Me.cbDVDiso.Visible = False
        End If


        Dim Profile As Profile.ProfileInfo = Me.ProfileInfo
        ' For audio-only profiles the codec list holds just the preset's codec. Setting
        ' SelectedIndex to 0 raises cbbAudioCodec_SelectedIndexChanged, which fills the channel,
        ' sample-rate and bitrate lists.
        If Profile.Format = "Audio" Then
            Me.GroupBoxAudio.Enabled = True
            Me.GroupBoxVideo.Enabled = False
            Me.cbbAudioCodec.Items.Clear()
            Me.cbbAudioCodec.Items.Add(Me.Preset.AudioCodec)
            Me.cbbAudioCodec.SelectedIndex = 0
        Else
            '=====video=========
            Dim VideoDimention As String = Me.Preset.VideoWidth & " x " & Me.Preset.VideoHeight
            ' A stored size of 0 x 0 means the source size is kept, and it is shown as "Original".
            ' A preset of 1280 by 720 becomes "1280 x 720", and its width and height are also
            ' loaded into the numeric fields.
            If VideoDimention = "0 x 0" Then
                VideoDimention = "Original"
            Else
                Me.nudVideoWidth.Value = Me.Preset.VideoWidth
                Me.nudVideoHeigth.Value = Me.Preset.VideoHeight
            End If
            Me.ReBuild(Me.cbbVideoFrameSize, Profile.VideoInfo.FrameSize, VideoDimention)
            Me.ReBuild(Me.cbbVideoCodec, Profile.VideoInfo.Codec, Me.Preset.VideoCodec)
            Me.ReBuild(Me.cbbVideoFrameRate, Profile.VideoInfo.FrameRate, Me.Preset.VideoFrameRate, "fps")
            Me.ReBuild(Me.cbbVideoBitRate, Profile.VideoInfo.BitRate, Me.Preset.VideoBitRate, "Kbps")
            '=====end video=====

            '=========Audio====
            Dim _AudioCodec As String = ""
            ' Joins the codec of every AudioInfo entry into a comma list for ReBuild; for example,
            ' "aac,mp3," is trimmed to "aac,mp3" on the next line.
            For Each ainfo As Profile.AudioInfo In Profile.AudioInfo
                _AudioCodec &= ainfo.Codec & ","
            Next
            ' At least one AudioInfo entry is required. With none, LastIndexOf returns -1 and
            ' Substring raises an exception.
            _AudioCodec = _AudioCodec.Substring(0, _AudioCodec.LastIndexOf(",")).Trim
            ' Selecting the codec here raises the codec handler, which fills the other audio lists
            ' for that codec.
            Me.ReBuild(Me.cbbAudioCodec, _AudioCodec, Me.Preset.AudioCodec)
        End If
        Profile = Nothing
    End Sub

    ''' <summary>
    ''' The title combines the upper-cased preset extension with the localized title text. lblHelp
    ''' is widened up to 3 pixels left of the OK button before Align2Right positions the buttons.
    ''' </summary>
    Private Sub ChangeLanguageText()
        Try
            Me.Text = Me.Preset.Extension.ToUpper & " " & Lang.peTitle
            Me.Commform1.Title = Me.Text
            Me.lblVframesize.Text = Lang.peFrameSize
            Me.lblWidth.Text = Lang.peWidth
            Me.lblHeight.Text = Lang.peHeight
            Me.lblVideoCodec.Text = Lang.peVideoCodec
            Me.lblFrameRate.Text = Lang.peFrameRate
            Me.lblVideoBitrate.Text = Lang.peBitrate
            Me.GroupBoxAudio.Text = Lang.commAudio
            Me.GroupBoxVideo.Text = Lang.commVideo
            Me.lblAudioCodec.Text = Lang.peAudioCodec
            Me.lblChannels.Text = Lang.peChannels
            Me.lblSampleRate.Text = Lang.peSampleRate
            Me.lblAudioBitrate.Text = Lang.peBitrate
            Me.cbDVDfolder.Text = Lang.peCreateDVDFolder
            Me.cbDVDiso.Text = Lang.peCreateDVDISO
            Me.lblHelp.Width = Me.btnOK.Left - Me.lblHelp.Left - 3
            Me.btnOK.Title = Lang.btnOK
            Me.btnCancel.Title = Lang.btnCancel
            Lang.Align2Right(Me.CommMain1, Me.btnCancel, Me.btnOK, Nothing, Nothing, Nothing)
        Catch ex As Exception
            log(ex.ToString, True)
        End Try

    End Sub
    ''' <summary>
    ''' Runs after the constructor, so the window title set there is replaced by the localized one.
    ''' </summary>
    Private Sub frmPresetEdit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            'change icon
            Me.Icon = My.Resources.logo
            'change language
            ChangeLanguageText()
        Catch ex As Exception
            log(ex.ToString, True)
        End Try

    End Sub

    ''' <summary>
    ''' Fills a combo box from the comma-separated content and selects the matching entry. A missing
    ''' default is treated as "Auto". Any text already in the box takes precedence over the default,
    ''' so rebuilding keeps the user's current choice.
    ''' </summary>
    Private Sub ReBuild(ByVal combox As ComboBox, ByVal content As String, ByVal defaultValue As String, Optional ByVal unit As String = "")
        Dim src() As String = content.Split(",")
        If (defaultValue Is Nothing) Then defaultValue = "Auto"
        With combox

            Dim OldText As String = combox.Text.Trim
            Dim DefaultVal As String = defaultValue
            .BeginUpdate()
            .Items.Clear()
            Dim i As Integer
            For i = 0 To src.Length - 1
                Dim val As String = src(i).Trim
                ' Values other than "Auto", "Original" and "Custom" get the result of
                ' correctNumberFromEnglishNumber followed by a space and the unit. For example,
                ' "128" with unit "Kbps" is shown as that result plus " Kbps".
                If (val = "5.1") Then val = correctNumberFromEnglishNumber(val)
                If unit <> "" Then
                    'add unit
                    If val <> "Auto" And val <> "Original" And val <> "Custom" Then
                        val = correctNumberFromEnglishNumber(val).ToString & " " & unit
                    End If
                End If

                'add data to combolist
                .Items.Add(val)
                If (OldText <> "") Then
                    defaultValue = OldText
                End If
                Dim defaultValue1 = defaultValue & " " & unit
                ' An entry matches if the default equals the raw list item, the shown text, or the
                ' default plus the unit ("128" gives "128 Kbps"). Every item is added, so i is
                ' also the item's index. When several entries match, the last one stays selected.
                If (defaultValue <> "" And (defaultValue = src(i) Or defaultValue = val Or defaultValue1 = val)) Then
                    'set selected
                    .SelectedIndex = i
                End If
            Next
            'cboFrameSize specialcase
            If combox Is Me.cbbVideoFrameSize Then
                ' A "W x H" default that is not in the list selects the last entry instead.
                If defaultValue.Contains("x") And combox.SelectedIndex = -1 Then
                    combox.SelectedIndex = combox.Items.Count - 1
                End If

            End If
            'cboBitrate
            If (combox Is Me.cbbVideoBitRate) Then
                ' An unlisted bitrate selects the last entry and shows the numeric box set to the
                ' default. CDec requires that default to be numeric here.
                If (combox.SelectedIndex = -1) Then
                    combox.SelectedIndex = combox.Items.Count - 1
                    With Me.nudVideoBitRate
                        .Enabled = True
                        .Visible = True
                        .Value = CDec(defaultValue)
                    End With
                End If
            End If
            .EndUpdate()
            ' If nothing was selected, the first entry is used.
            If .Text = "" Then
                .SelectedIndex = 0
            End If
        End With
    End Sub

    ''' <summary>
    ''' For audio-only profiles every AudioInfo entry rebuilds the lists, so the last entry's values
    ''' remain. For other formats only the entry whose codec matches the selected text is used.
    ''' </summary>
    Private Sub cbbAudioCodec_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbbAudioCodec.SelectedIndexChanged
        For Each AInfo As AudioInfo In Me.ProfileInfo.AudioInfo
            With AInfo
                If Me.ProfileInfo.Format = "Audio" Then
                    ReBuild(Me.cbbAudioChannels, .Channels, Me.Preset.AudioChannels)
                    ReBuild(Me.cbbAudioSampleRate, .SampleRate, Me.Preset.AudioSimpleRate, "Hz")
                    ReBuild(Me.cbbAudioBitrate, .BitRate, Me.Preset.AudioBitRate, "Kbps")
                Else
                    If (.Codec = Me.cbbAudioCodec.Text.Trim) Then
                        ReBuild(Me.cbbAudioChannels, .Channels, Me.Preset.AudioChannels)
                        ReBuild(Me.cbbAudioSampleRate, .SampleRate, Me.Preset.AudioSimpleRate, "Hz")
                        ReBuild(Me.cbbAudioBitrate, .BitRate, Me.Preset.AudioBitRate, "Kbps")
                    End If
                End If
            End With
        Next
    End Sub

    Private Sub cbbVideoFrameSize_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbbVideoFrameSize.SelectedIndexChanged
        Try
            ' "Custom" unlocks the size fields and "Original" sets them to 0. Any other text is
            ' parsed as "W x H": "1280 x 720" gives width 1280 and height 720. A parse failure or
            ' an out-of-range value is caught and logged.
            If (Me.cbbVideoFrameSize.Text = "Custom") Then
                Me.nudVideoHeigth.Enabled = True
                Me.nudVideoWidth.Enabled = True
            Else
                Me.nudVideoHeigth.Enabled = False
                Me.nudVideoWidth.Enabled = False
                If Me.cbbVideoFrameSize.Text = "Original" Then
                    Me.nudVideoHeigth.Value = 0
                    Me.nudVideoWidth.Value = 0
                Else

                    Me.nudVideoHeigth.Value = CDec(Me.cbbVideoFrameSize.Text.Split("x")(1).ToString.Trim)
                    Me.nudVideoWidth.Value = CDec(Me.cbbVideoFrameSize.Text.Split("x")(0).ToString.Trim)
                End If

            End If
        Catch ex As Exception
            log(ex.ToString, True)
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.MyClick
        Try
            ' Setting DialogResult closes the form when it is shown as a modal dialog.
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Catch ex As Exception
            log(ex.ToString, True)
        End Try

    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.MyClick
        Dim presetT = Me.Preset
        If (Me.isAddNew) Then
            'validate data
            Dim cTitle = Me.txtTitle.Text.Trim
            ' Names are compared without regard to case. On a duplicate the message is shown, the
            ' title is selected, and the method returns without saving or closing.
            For Each Itemp As Profile.Preset In Me.ProfileInfo.Preset
                If (Itemp.PresetName.ToLower = cTitle.ToLower) Then
                    MsgBox(Lang.peAlreadyExist, MsgBoxStyle.Critical, App.Name)
                    Me.txtTitle.Focus()
                    Me.txtTitle.SelectAll()
                    Exit Sub
                End If
            Next
            presetT.PresetName = Me.txtTitle.Text.Trim
            presetT.isCustom = True
        End If
        Dim size = Me.cbbVideoFrameSize.Text.Trim
        ' Text with "x" is parsed as width and height, "Custom" takes the numeric fields, and
        ' "Original" stores 0 x 0. Any other text leaves the stored size unchanged.
        If (size.Contains("x")) Then
            presetT.VideoWidth = size.Split("x")(0).Trim
            presetT.VideoHeight = size.Split("x")(1).Trim
        Else
            If (size = "Custom") Then
                presetT.VideoWidth = Me.nudVideoWidth.Value
                presetT.VideoHeight = Me.nudVideoHeigth.Value
            End If
            If size = "Original" Then
                presetT.VideoWidth = 0
                presetT.VideoHeight = 0
            End If
        End If
        presetT.VideoCodec = Me.cbbVideoCodec.Text.Trim
        ' Units are removed so the preset stores bare values; for example, "30 fps" becomes "30".
        presetT.VideoFrameRate = Me.cbbVideoFrameRate.Text.Replace("fps", "").Trim
        presetT.VideoBitRate = Me.cbbVideoBitRate.Text.Replace("Kbps", "").Trim
        ' A "Custom" bitrate is replaced by the value in the numeric box.
        If presetT.VideoBitRate = "Custom" Then
            presetT.VideoBitRate = Me.nudVideoBitRate.Value
        End If
        ' The codec and channel texts are stored untrimmed, unlike the other values.
        presetT.AudioCodec = Me.cbbAudioCodec.Text
        presetT.AudioChannels = Me.cbbAudioChannels.Text
        presetT.AudioSimpleRate = Me.cbbAudioSampleRate.Text.Replace("Hz", "").Trim
        presetT.AudioBitRate = Me.cbbAudioBitrate.Text.Replace("Kbps", "").Trim
        'Check DVD
        If Me.ProfileInfo.Format = "DVD" And Me.cbDVDfolder.Visible Then
            presetT.dvdCreateForder = Me.cbDVDfolder.Checked
            presetT.dvdCreateISO = Me.cbDVDiso.Checked
        End If
        'Save preset
        SaveCustomPreset()
        presetT = Nothing

        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub cbbVideoBitRate_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbbVideoBitRate.SelectedIndexChanged
        Try
            With Me.cbbVideoBitRate
                ' Takes the first run of digits, so "1500 Kbps" loads 1500 into the box. "Auto"
                ' and "Custom" contain no digits and leave the box unchanged. "Auto" hides the box
                ' without changing whether it is enabled.
                Dim num As String = Regex.Match(.Text, "\d+").Value
                If num <> "" Then
                    Me.nudVideoBitRate.Value = CDec(num)
                End If
                If (.Text = "Custom") Then
                    Me.nudVideoBitRate.Visible = True
                    Me.nudVideoBitRate.Enabled = True
                ElseIf .Text = "Auto" Then
                    Me.nudVideoBitRate.Visible = False
                Else
                    Me.nudVideoBitRate.Visible = False
                    Me.nudVideoBitRate.Enabled = False
                End If
            End With
        Catch ex As Exception
            log(ex.ToString, True)
        End Try
    End Sub

    Private Sub cbDVDfolder_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbDVDfolder.CheckedChanged
        ' The two DVD outputs exclude each other; clearing both is allowed.
        If Me.cbDVDfolder.Checked Then Me.cbDVDiso.Checked = False
    End Sub

    Private Sub cbDVDiso_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbDVDiso.CheckedChanged
        If Me.cbDVDiso.Checked Then Me.cbDVDfolder.Checked = False
    End Sub

    Private Sub lldvdISOhelp_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)

    End Sub

    Private Sub cbDVDfolder_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbDVDfolder.MouseEnter
        ' Hovering over a DVD checkbox shows its help text in lblHelp.
        Me.lblHelp.Text = Lang.peDVDFolderHelp
    End Sub

    Private Sub cbDVDiso_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbDVDiso.MouseEnter
        Me.lblHelp.Text = Lang.peDVDISOHelp
    End Sub

End Class
