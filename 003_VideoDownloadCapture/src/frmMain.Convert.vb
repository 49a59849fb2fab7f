''' <summary>
''' The convert tab of the main window: the convert list (files added here or sent by the download and
''' recording lists through Add2Convert), the trim bar of the selected file, the output preset
''' (ctl_profile_combobox with the ctl_profile dropdown) and Start/Stop. Files are converted one after
''' another on a worker thread into Config.ConvertPath, or merged into one file.
''' </summary>
Partial Class frmMain

    Friend WithEvents lvConvert As ListView
    Friend WithEvents convertGettingStarted As ctl_getting_started
    Friend WithEvents convertProfile As ctl_profile
    Friend WithEvents convertProfileCombobox As ctl_profile_combobox
    Friend WithEvents convertTrimbar As ctl_trimbar
    Friend WithEvents btnConvertStart As UC_StartStopButton
    Friend WithEvents btnConvertAdd, btnConvertRemove, btnConvertVideoEdit, btnConvertOpenFolder As Button
    Friend WithEvents llEditPreset As LinkLabel
    Friend cbConvertMerge As CheckBox
    Private pnlConvertTrim As Panel
    Private convertThread As Threading.Thread
    Private convertStopped As Boolean = False
    Private convertCurrent As Converter.ConvertItem = Nothing

    Private Sub InitConvertTab()
        Func.ProfileConvert = Converter.Profile.Load()
        lvConvert = New ListView With {.Dock = DockStyle.Fill, .View = View.Details, .FullRowSelect = True, .HideSelection = False, .SmallImageList = New ImageList}
        lvConvert.Columns.Add(Lang.commFileName, 330) : lvConvert.Columns.Add(Lang.commDuration, 90)
        lvConvert.Columns.Add(Lang.convertTrim, 150) : lvConvert.Columns.Add(Lang.commStatus, 150)
        ' Index = ConvertStatus value.
        lvConvert.SmallImageList.Images.AddRange({My.Resources.convert_error, My.Resources.convert_waiting, My.Resources.convert_converting, My.Resources.convert_complete, My.Resources.convert_pause})
        convertGettingStarted = New ctl_getting_started With {.Dock = DockStyle.Fill}
        convertGettingStarted.ChangeLanguageText()
        Dim pnlList As New Panel With {.Dock = DockStyle.Fill}
        pnlList.Controls.AddRange({convertGettingStarted, lvConvert})

        Dim bar As New FlowLayoutPanel With {.Dock = DockStyle.Top, .Height = 34, .Padding = New Padding(6, 4, 0, 0)}
        btnConvertAdd = New Button With {.Text = Lang.btnAdd, .AutoSize = True}
        btnConvertRemove = New Button With {.Text = Lang.btnRemove, .AutoSize = True}
        btnConvertVideoEdit = New Button With {.Text = Lang.btnVideoEdit, .AutoSize = True}
        btnConvertOpenFolder = New Button With {.Text = Lang.btnOpenFolder, .AutoSize = True}
        cbConvertMerge = New CheckBox With {.Text = Lang.convertMerge, .AutoSize = True, .Margin = New Padding(12, 6, 0, 0)}
        bar.Controls.AddRange({btnConvertAdd, btnConvertRemove, btnConvertVideoEdit, btnConvertOpenFolder, cbConvertMerge})

        convertTrimbar = New ctl_trimbar With {.Dock = DockStyle.Top}
        pnlConvertTrim = New Panel With {.Dock = DockStyle.Bottom, .Height = 40, .Visible = False, .Padding = New Padding(10, 3, 10, 0)}
        pnlConvertTrim.Controls.Add(convertTrimbar)

        Dim bottom As New Panel With {.Dock = DockStyle.Bottom, .Height = 56}
        convertProfileCombobox = New ctl_profile_combobox With {.Location = New Point(10, 18)}
        llEditPreset = New LinkLabel With {.Text = Lang.convertEditPreset, .Size = New Size(120, 16), .Location = New Point(convertProfileCombobox.Right + 8, 21), .Enabled = False}
        btnConvertStart = New UC_StartStopButton With {.Title = Lang.btnStart, .Anchor = AnchorStyles.Right Or AnchorStyles.Top}
        bottom.Controls.AddRange({convertProfileCombobox, llEditPreset, btnConvertStart})
        btnConvertStart.Location = New Point(bottom.Width - btnConvertStart.Width - 10, 6)

        pnlConvert.Controls.AddRange({pnlList, pnlConvertTrim, bar, bottom})
        bottom.Width = pnlConvert.Width
        btnConvertStart.Left = bottom.Width - btnConvertStart.Width - 10

        convertProfile = New ctl_profile With {.Visible = False, .Left = 10}
        pnlConvert.Controls.Add(convertProfile)
        convertProfile.LoadProfile(Func.ProfileConvert)
        convertProfile.InitSelectedProfileAndPreset(Config.ConvertProfileFormat, Config.ConvertPresetName)
        If convertProfileCombobox.Preset Is Nothing Then convertProfile.InitSelectedProfileAndPreset(Func.ProfileConvert(0).Format, Func.ProfileConvert(0).Preset(0).PresetName)
    End Sub

    ''' <summary>Adds media files to the convert list and shows the convert tab; other files are refused with a message.</summary>
    Public Sub Add2Convert(ByVal files() As String)
        For Each f As String In files
            If Tools.CheckMediaFileType(New MediaInfoWrapper.MediaInfo(f)) = VDC.Mplayer.MediaFileType.Invalid Then
                MsgBox(Lang.commFileIncorrect.Replace("[#FileName#]", IO.Path.GetFileName(f)), MsgBoxStyle.Critical, App.Name)
                Continue For
            End If
            Dim item As New Converter.ConvertItem(f)
            AddHandler item.StatusChanged, Sub(it) BeginInvoke(Sub() ShowConvertItem(it))
            lvConvert.Items.Add(New ListViewItem({IO.Path.GetFileName(f), Tools.FormatTimeFromSecondsToHHMMSS(item.Duration), "", ""}) With {.Tag = item})
            ShowConvertItem(item)
        Next
        convertGettingStarted.Visible = (lvConvert.Items.Count = 0)
        ShowTab(Tab.Convert)
    End Sub

    Private Sub ShowConvertItem(ByVal item As Converter.ConvertItem)
        For Each lvi As ListViewItem In lvConvert.Items
            If lvi.Tag IsNot item Then Continue For
            lvi.ImageIndex = Math.Min(CInt(item.Status), 4)
            lvi.SubItems(2).Text = If(item.Trim.Enabled, Tools.FormatTimeFromSecondsToHHMMSS(item.Trim.StartTime) & " - " & Tools.FormatTimeFromSecondsToHHMMSS(item.Trim.EndTime), "")
            lvi.SubItems(3).Text = item.Status.ToString & If(item.Status = ConvertStatus.Converting, " " & item.Progress & "%", "")
        Next
    End Sub

    Private Sub btnConvertAdd_Click(sender As Object, e As EventArgs) Handles btnConvertAdd.Click
        Using dlg As New OpenFileDialog With {.Multiselect = True, .Filter = Config.filter}
            If dlg.ShowDialog(Me) = DialogResult.OK Then Add2Convert(dlg.FileNames)
        End Using
    End Sub

    Private Sub convertGettingStarted_MyDoubleClick() Handles convertGettingStarted.MyDoubleClick
        btnConvertAdd.PerformClick()
    End Sub

    Private Sub btnConvertRemove_Click(sender As Object, e As EventArgs) Handles btnConvertRemove.Click
        If Config.ConvertDeleteConfirm AndAlso lvConvert.SelectedItems.Count > 0 AndAlso Tools.MsgBox.Show(Lang.convertDeleteConfirm, MsgboxType.Query, False) <> DialogResult.Yes Then Return
        For Each lvi As ListViewItem In lvConvert.SelectedItems
            If CType(lvi.Tag, Converter.ConvertItem).Status <> ConvertStatus.Converting Then lvi.Remove()
        Next
        convertGettingStarted.Visible = (lvConvert.Items.Count = 0)
    End Sub

    Private Sub btnConvertOpenFolder_Click(sender As Object, e As EventArgs) Handles btnConvertOpenFolder.Click
        Tools.OpenFolder(Config.ConvertPath)
    End Sub

#Region "Trim"
    Private Sub btnConvertVideoEdit_Click(sender As Object, e As EventArgs) Handles btnConvertVideoEdit.Click
        pnlConvertTrim.Visible = Not pnlConvertTrim.Visible
        lvConvert_SelectedIndexChanged(Nothing, Nothing)
    End Sub

    ''' <summary>The trim bar shows the range of the selected file, in seconds.</summary>
    Private Sub lvConvert_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lvConvert.SelectedIndexChanged
        convertTrimbar.Enabled = lvConvert.SelectedItems.Count = 1
        If Not convertTrimbar.Enabled Then Return
        Dim item = CType(lvConvert.SelectedItems(0).Tag, Converter.ConvertItem)
        convertTrimbar.Max = Math.Max(1, CInt(Math.Ceiling(item.Duration)))
        convertTrimbar.SelectedRangeMax = item.Trim.EndTime
        convertTrimbar.SelectedRangeMin = item.Trim.StartTime
    End Sub

    Private Sub convertTrimbar_RangeChanged(ByVal value As Integer) Handles convertTrimbar.RangeMinChanged, convertTrimbar.RangeMaxChanged
        If lvConvert.SelectedItems.Count <> 1 Then Return
        Dim item = CType(lvConvert.SelectedItems(0).Tag, Converter.ConvertItem)
        item.Trim.StartTime = convertTrimbar.SelectedRangeMin
        item.Trim.EndTime = convertTrimbar.SelectedRangeMax
        item.Trim.Enabled = item.Trim.StartTime > 0 OrElse item.Trim.EndTime < Math.Ceiling(item.Duration)
        ShowConvertItem(item)
    End Sub
#End Region

#Region "Profile and preset"
    Private Sub convertProfileCombobox_SelectedIndexChanged() Handles convertProfileCombobox.SelectedIndexChanged
        convertProfile.Height = Math.Min(convertProfile.Height, convertProfileCombobox.Parent.Top)
        convertProfile.Top = convertProfileCombobox.Parent.Top - convertProfile.Height
        convertProfile.Visible = Not convertProfile.Visible
        convertProfile.Showed = convertProfile.Visible
        convertProfile.BringToFront()
    End Sub

    Private Sub convertProfile_PresetRightClick(ByVal profile As Converter.Profile.ProfileInfo, ByVal preset As Converter.Profile.Preset) Handles convertProfile.PresetRightClick
        convertProfileCombobox.ChangeSelectedIndex(profile, preset)
        Config.ConvertProfileFormat = profile.Format
        Config.ConvertPresetName = preset.PresetName
        llEditPreset.Enabled = preset.isCustom
        convertProfile.Visible = False
        convertProfile.Showed = False
    End Sub

    ''' <summary>Opens the preset editor on the chosen custom preset (the built-in ones come from profiles.xml).</summary>
    Private Sub llEditPreset_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles llEditPreset.LinkClicked
        Dim profile = convertProfileCombobox.Profile, preset = convertProfileCombobox.Preset
        Using frm As New frmPresetEdit(profile, preset, False)
            If frm.ShowDialog(Me) = DialogResult.OK Then
                convertProfile.RefreshPreset(profile, preset)
                convertProfileCombobox.ChangeSelectedIndex(profile, preset)
            End If
        End Using
    End Sub
#End Region

#Region "Convert"
    ''' <summary>Start, or Stop while converting. The trial version shows its reminder and converts 30% of each output.</summary>
    Private Sub btnConvertStart_MyClick() Handles btnConvertStart.MyClick
        If convertThread IsNot Nothing AndAlso convertThread.IsAlive Then
            If Config.ConvertStopConfirm AndAlso Tools.MsgBox.Show(Lang.convertStopConfirm, MsgboxType.Query, False) <> DialogResult.Yes Then Return
            StopConvertTab()
            Return
        End If
        If lvConvert.Items.Count = 0 OrElse convertProfileCombobox.Preset Is Nothing Then Return
        If Not Reg.Registered Then
            Using frm As New frmReminder_Detail(Tab.Convert)
                If frm.ShowDialog(Me) <> DialogResult.OK Then Return
            End Using
        End If
        StartConvert(Not Reg.Registered)
    End Sub

    ''' <summary>Converts every file of the list with the chosen preset, or merges them all into one; at the end (unless stopped) opens the folder and tells so, as Options set.</summary>
    Public Sub StartConvert(ByVal trial As Boolean)
        Dim profile = convertProfileCombobox.Profile, preset = convertProfileCombobox.Preset
        Dim ext As String = If(String.IsNullOrEmpty(preset.Extension), profile.Extension, preset.Extension)
        Dim items = (From lvi As ListViewItem In lvConvert.Items Select CType(lvi.Tag, Converter.ConvertItem)).ToList
        Dim merge As Boolean = cbConvertMerge.Checked AndAlso items.Count > 1
        Dim part As Double = If(trial, 0.3, 1)
        convertStopped = False
        btnConvertStart.Title = Lang.btnStop
        convertThread = New Threading.Thread(
            Sub()
                If merge Then
                    Dim info As New VDC.VideoMergeInfo With {.Preset = preset, .Profile = profile}
                    For Each it In items
                        info.FullName.Add(it.FullName) : info.Duration.Add(it.Duration)
                    Next
                    Dim total As Double = items.Sum(Function(x) x.Duration)
                    convertCurrent = items(0)
                    items(0).OutputFullName = Converter.ConvertItem.GetOutputName(Config.ConvertPath, items(0).FullName, ext)
                    items(0).Convert(Converter.ConvertItem.MergeArguments(info, items(0).OutputFullName, If(trial, total * part, 0)), total * part)
                Else
                    For Each it In items
                        If convertStopped Then Exit For
                        convertCurrent = it
                        it.OutputFullName = Converter.ConvertItem.GetOutputName(Config.ConvertPath, it.FullName, ext)
                        it.Convert(it.Arguments(profile, preset, If(trial, it.OutputDuration * part, 0)), it.OutputDuration * part)
                    Next
                End If
                convertCurrent = Nothing
                BeginInvoke(Sub()
                                btnConvertStart.Title = Lang.btnStart
                                If convertStopped Then Return
                                If Config.ConvertOpenFolder Then Tools.OpenFolder(Config.ConvertPath)
                                If Config.ConvertFinishedPrompt Then Tools.MsgBox.Show(Lang.convertFinished, MsgboxType.Information, False)
                            End Sub)
            End Sub) With {.IsBackground = True}
        convertThread.Start()
    End Sub

    ''' <summary>Ends a running conversion (Stop, or the program is closing).</summary>
    Private Sub StopConvertTab()
        convertStopped = True
        If convertCurrent IsNot Nothing Then convertCurrent.StopConverting()
    End Sub
#End Region

End Class
