''' <summary>
''' Shows conversion profiles as cards in a left panel and, for the hovered profile, its presets as
''' cards in a right panel. LoadProfile must run first: it stores the profile array and builds the
''' left cards. Hovering a left card fills the right panel and records CurrentProfileInfo and
''' CurrentProfileLeft, which adding a preset later relies on. Right-panel cards are normally reused
''' across hovers, with surplus cards disposed and missing ones created. Preset clicks are re-raised
''' as PresetRightClick, and deleting or adding a preset rewrites the profile's Preset array and
''' then saves custom presets.
''' </summary>
Public Class ctl_profile
    Public Event PresetRightClick(ByVal Profile As Converter.Profile.ProfileInfo, ByVal Preset As Converter.Profile.Preset)
    ''' <summary>
    ''' Holds the array passed to LoadProfile; while it is Nothing, hovering does nothing.
    ''' </summary>
    Private profiles() As Converter.Profile.ProfileInfo = Nothing
    ''' <summary>
    ''' Sum of left card heights plus 3; LoadProfile adds to the existing value instead of resetting
    ''' it.
    ''' </summary>
    Public Property ProfileLeftHeigh() As Integer = 0
    Public Property Showed() As Boolean = False
    Public Property CurrentProfileInfo() As Converter.Profile.ProfileInfo = Nothing
    Public Property CurrentProfileLeft() As ctl_profile_left = Nothing

    Public Sub RefreshPreset(ByVal profile As Converter.Profile.ProfileInfo, ByVal preset As Converter.Profile.Preset)
        Try
            For Each ctl As Control In PanelRight.Controls
                If TypeOf (ctl) Is ctl_profile_right Then
                    Dim v As ctl_profile_right = CType(ctl, ctl_profile_right)
                    ' A card must match on Format, Extension and then preset name; only the first
                    ' matching card is updated.
                    If v.Profile.Format = profile.Format AndAlso v.Profile.Extension = profile.Extension Then
                        If v.Preset.PresetName = preset.PresetName Then
                            v.Preset = preset
                            Exit For
                        End If
                    End If
                End If
            Next
        Catch ex As Exception

            ' A failure during the scan is logged instead of propagating to the caller.
            Tools.log(ex.ToString, True)
        End Try

    End Sub

    Public Sub LoadProfile(ByVal _profiles() As Converter.Profile.ProfileInfo)
        profiles = _profiles
        If profiles IsNot Nothing Then
            With PanelLeft
                .SuspendLayout()
                Dim arr As Integer = profiles.Length - 1
                ' Cards are created from the last profile to the first, so with three profiles
                ' they are added for indices 2, 1, 0.
                For i As Integer = arr To 0 Step -1
                    Dim profileLeft As New ctl_profile_left(profiles(i))
                    ProfileLeftHeigh += profileLeft.Height

                    ' Hovering fills the preset panel, while entering deselects the other left
                    ' cards.
                    AddHandler profileLeft.MouseHovered, AddressOf profileleft_MouseHovered
                    AddHandler profileLeft.MouseEntered, AddressOf profileleft_MouseEntered

                    .Controls.Add(profileLeft)
                Next
                ProfileLeftHeigh += 3
                .ResumeLayout()
                .Refresh()
            End With
        End If
    End Sub

    Public Sub InitSelectedProfileAndPreset(ByVal profileFormat As String, ByVal presetName As String)
        ' Nothing is preselected unless both arguments are non-empty.
        If profileFormat <> String.Empty And presetName <> String.Empty Then
            With PanelLeft
                For Each profileLeftCtl As Windows.Forms.Control In .Controls
                    Dim profileLeft As ctl_profile_left = CType(profileLeftCtl, ctl_profile_left)
                    ' Format is compared ignoring case and surrounding spaces, so " video "
                    ' matches "Video".
                    If profileLeft.Profile.Format.Trim.ToLower = profileFormat.ToLower.Trim Then
                        profileLeft.Selected = True
                        ' Calling the hover handler directly fills PanelRight with this profile's
                        ' presets, which the search below depends on.
                        profileleft_MouseHovered(profileLeft, profileLeft.Profile)
                        Exit For
                    End If
                Next
            End With

            With PanelRight
                For Each profileRightCtl As Windows.Forms.Control In .Controls
                    Dim profileRight As ctl_profile_right = CType(profileRightCtl, ctl_profile_right)
                    ' Preset names are trimmed but compared case-sensitively, unlike the format
                    ' match above.
                    If profileRight.Preset.PresetName.Trim = presetName.Trim Then
                        profileRight.Selected = True
                        PresetClick(profileRight.Profile, profileRight.Preset)
                        Exit For
                    End If
                Next
                .Refresh()
            End With
        End If
    End Sub

    Private Sub profileleft_MouseEntered(ByVal sender As ctl_profile_left, ByVal profile As Converter.Profile.ProfileInfo)
        With PanelLeft
            .SuspendLayout()
            For Each ctl As Control In .Controls
                ' Every control in PanelLeft is assumed to be a left card, so this cast throws for
                ' any other type.
                Dim profileLeft As ctl_profile_left = CType(ctl, ctl_profile_left)
                If sender IsNot profileLeft Then
                    profileLeft.Selected = False
                End If
            Next
            .ResumeLayout()
        End With
    End Sub

    Private Sub profileleft_MouseHovered(ByVal sender As ctl_profile_left, ByVal profile As Converter.Profile.ProfileInfo)
        ' The hovered profile is matched by Format against the stored array.
        If profiles IsNot Nothing Then
            CurrentProfileLeft = sender
            With PanelRight
                .SuspendLayout()
                Dim totalPreset As Integer = 0
                Dim totalControlCard As Integer = .Controls.Count
                Dim index As Integer = 0
                For Each pro As Converter.Profile.ProfileInfo In profiles
                    If pro.Format = profile.Format Then
                        ' The add link is disabled while the Audio format is shown.
                        If profile.Format = "Audio" Then
                            llAddPreset.Enabled = False
                        Else
                            llAddPreset.Enabled = True
                        End If
                        CurrentProfileInfo = pro
                        totalPreset = If(pro.Preset Is Nothing, 0, pro.Preset.Length)
                        index = 0
                        ' Surplus cards are trimmed: with 5 cards and 3 presets the loop runs
                        ' twice, each time removing the control at index 3 because removal shifts
                        ' later ones down.
                        If totalControlCard > totalPreset Then
                            Try
                                For i As Integer = 0 To totalControlCard - totalPreset - 1
                                    If totalPreset < .Controls.Count Then
                                        Dim surplusCard As Control = .Controls(totalPreset)
                                        .Controls.Remove(surplusCard)
                                        surplusCard.Dispose()
                                    End If
                                Next
                            Catch ex As Exception
                                ClearPresetCards()
                            End Try
                        End If

                        Try
                            Dim arr As Integer = totalPreset - 1
                            ' Presets are walked from last to first, reusing existing cards before
                            ' creating new ones. With 2 cards and 4 presets, cards 0 and 1 receive
                            ' presets 3 and 2, and new cards are added for presets 1 and 0.
                            For i As Integer = arr To 0 Step -1
                                If index < totalControlCard Then
                                    Dim controlCard As ctl_profile_right = CType(.Controls(index), ctl_profile_right)
                                    controlCard.Profile = pro
                                    controlCard.Preset = pro.Preset(i)
                                    ' Reused cards are deselected so a highlight from the previous
                                    ' profile does not carry over.
                                    controlCard.Selected = False
                                    index += 1
                                Else
                                    Dim preset As Converter.Profile.Preset = pro.Preset(i)
                                    Dim ctlProfilePreset As ctl_profile_right = New ctl_profile_right(pro, pro.Preset(i))
                                    AddHandler ctlProfilePreset.PresetClick, AddressOf PresetClick
                                    AddHandler ctlProfilePreset.PresetDelete, AddressOf PresetDelete
                                    AddHandler ctlProfilePreset.MouseEntered, AddressOf MouseEntered
                                    PanelRight.Controls.Add(ctlProfilePreset)
                                    preset = Nothing
                                End If
                            Next
                        Catch ex As Exception
                            ' On failure the panel is rebuilt from scratch with fresh cards in the
                            ' same last-to-first order.
                            ClearPresetCards()
                            Dim arr1 As Integer = totalPreset - 1
                            For i As Integer = arr1 To 0 Step -1
                                Dim preset As Converter.Profile.Preset = pro.Preset(i)
                                Dim ctlProfilePreset As ctl_profile_right = New ctl_profile_right(pro, pro.Preset(i))
                                AddHandler ctlProfilePreset.PresetClick, AddressOf PresetClick
                                AddHandler ctlProfilePreset.PresetDelete, AddressOf PresetDelete
                                AddHandler ctlProfilePreset.MouseEntered, AddressOf MouseEntered
                                PanelRight.Controls.Add(ctlProfilePreset)
                                preset = Nothing
                            Next
                        End Try

                        ' Only the first profile with a matching Format is shown.
                        Exit For
                    End If
                Next
                .ResumeLayout()
            End With
        End If
    End Sub
    Private Sub ClearPresetCards()
        ' Cards are copied out first so they are disposed after leaving the collection, not while
        ' iterating it.
        Dim cards(PanelRight.Controls.Count - 1) As Control
        PanelRight.Controls.CopyTo(cards, 0)
        PanelRight.Controls.Clear()
        For Each card As Control In cards
            card.Dispose()
        Next
    End Sub
    Private Sub PresetClick(ByVal Profile As Converter.Profile.ProfileInfo, ByVal Preset As Converter.Profile.Preset)
        RaiseEvent PresetRightClick(Profile, Preset)
    End Sub
    Private Sub PresetDelete(ByVal sender As ctl_profile_right)
        With PanelRight
            .Controls.Remove(sender)
            .Refresh()

            'Remove Preset from files
            Dim _profileInfo As Converter.Profile.ProfileInfo = sender.Profile
            Dim _preset As Converter.Profile.Preset = sender.Preset
            Dim _newPresets() As Converter.Profile.Preset = Nothing
            Dim i As Integer = 0

            For Each p As Converter.Profile.Preset In _profileInfo.Preset
                ' Presets are matched by reference, so only the exact object carried by the card
                ' is dropped.
                If p IsNot _preset Then
                    ' The array grows by one for each kept preset; if the deleted preset was the
                    ' only one, it stays Nothing.
                    ReDim Preserve _newPresets(i)
                    _newPresets(i) = New Converter.Profile.Preset
                    _newPresets(i) = p
                    i += 1
                End If
            Next

            ' The shortened array replaces the profile's presets before the save below.
            sender.Profile.Preset = _newPresets
            ' The card is disposed once its own click has returned.
            If Me.IsHandleCreated Then Me.BeginInvoke(New MethodInvoker(AddressOf sender.Dispose)) Else sender.Dispose()
            Converter.Profile.SaveCustomPreset()
        End With

    End Sub
    Private Sub MouseEntered(ByVal sender As ctl_profile_right)
        'enable all preset except mouse hover
        With PanelRight
            .SuspendLayout()
            For Each ctl As Control In .Controls
                ' Every control in PanelRight is assumed to be a preset card, so this cast throws
                ' for any other type.
                Dim ctlProfilePreset As ctl_profile_right = CType(ctl, ctl_profile_right)
                If ctlProfilePreset IsNot sender Then
                    ctlProfilePreset.Selected = False
                End If
            Next
            .ResumeLayout()
        End With
    End Sub

    Private Sub llAddPreset_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llAddPreset.LinkClicked
        Dim pre As New Converter.Profile.Preset
        ' Depends on CurrentProfileInfo having been set by an earlier hover.
        pre.Extension = CurrentProfileInfo.Extension

        With New frmPresetEdit(CurrentProfileInfo, pre, True)
            If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                Dim newPreset As Converter.Profile.Preset = .Preset
                ' With 3 presets, ReDim Preserve to upper bound 3 gives length 4 and the new
                ' preset lands at index 3; with none, the array becomes one element long.
                Dim oldLenght As Integer = If(CurrentProfileInfo.Preset Is Nothing, 0, CurrentProfileInfo.Preset.Length)
                ReDim Preserve CurrentProfileInfo.Preset(oldLenght)
                CurrentProfileInfo.Preset(oldLenght) = New Converter.Profile.Preset
                CurrentProfileInfo.Preset(oldLenght) = newPreset
                Converter.Profile.SaveCustomPreset()
                ' Re-running the hover handler refreshes the right panel so the new preset gets a
                ' card.
                profileleft_MouseHovered(CurrentProfileLeft, CurrentProfileInfo)
            End If
        End With

    End Sub

End Class
