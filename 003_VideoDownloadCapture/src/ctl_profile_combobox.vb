' Shows the chosen conversion profile and preset as one summary line with an icon, like the face
' of a combo box. Callers push values in through ChangeSelectedIndex. A click on the label, the
' image, the drop-down button or the control itself raises SelectedIndexChanged, so the host can
' react.
Imports VideoDownloadCapture.Converter

<System.ComponentModel.DefaultEvent("SelectedIndexChanged")> _
Public Class ctl_profile_combobox
    Public Event SelectedIndexChanged()
    Property Preset As Converter.Profile.Preset
    Property Profile As Converter.Profile.ProfileInfo
    Sub ChangeSelectedIndex(ByVal _profile As Converter.Profile.ProfileInfo, ByVal _preset As Converter.Profile.Preset)

        Profile = _profile
        Preset = _preset

        Dim title As String = "to " & Profile.Format
        Dim description As String = Preset.PresetName
        picImage.Image = Converter.Profile.GetProfileImage(_profile.Format)

        Dim detail As String = ""
        ' Audio formats show bitrate and channel count; every other format shows both codecs and
        ' the frame size.
        If Profile.Format <> "Audio" Then
            Dim _size As String = "orginal size"
            ' A size is printed only when both dimensions are nonzero, e.g. 1280 and 720 give
            ' "1280x720"; a zero in either keeps the placeholder text.
            If Preset.VideoWidth <> 0 And Preset.VideoHeight <> 0 Then
                _size = String.Format("{0}x{1}", Preset.VideoWidth, Preset.VideoHeight)
            End If
            detail = String.Format("{0}, {1}, {2}", Preset.VideoCodec, Preset.AudioCodec, _size)
        Else
            detail = String.Format("{0}Kbps, {1}", Preset.AudioBitRate, Preset.AudioChannels)
        End If

        lblTitle.Text = String.Format("{0} => {1} ({2})", title, description, detail)
        ToolTip1.SetToolTip(lblTitle, lblTitle.Text.Trim)

    End Sub


#Region "mouse effect"
    Private hover As Boolean = False
    Private Sub myProfileShow_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblTitle.MouseEnter, MyBase.MouseEnter, picImage.MouseEnter
        If hover = False Then
            hover = True
        End If
    End Sub
    Private Sub myProfileShow_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblTitle.MouseLeave, MyBase.MouseLeave, picImage.MouseLeave
        If hover = True Then
            hover = False
        End If
    End Sub

    Private Sub myProfileShow_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblTitle.Click, MyBase.Click, picImage.Click, btnDropDown.Click
        ' Focus is taken before the event is raised, so any handler runs with this control
        ' focused.
        Me.Focus()
        RaiseEvent SelectedIndexChanged()
    End Sub
#End Region
End Class
