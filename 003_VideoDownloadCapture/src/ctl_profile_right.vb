' A list row control that shows one preset of a conversion profile: its name, codec summary, size
' or bitrate, image, and a delete button for custom presets. Setting Preset fills and positions
' the labels, and its setter reads Profile.Format, so the constructor assigns Profile before
' Preset. A click anywhere on the row raises PresetClick, except on the delete button, which
' raises PresetDelete. Hovering sets Selected, which highlights the row and raises MouseEntered.
Imports Converter

Public Class ctl_profile_right

    Public Event PresetClick(ByVal Profile As converter.Profile.ProfileInfo, ByVal Preset As converter.Profile.Preset)
    Public Event PresetDelete(ByVal sender As ctl_profile_right)
    Public Event MouseEntered(ByVal sender As ctl_profile_right)

    Private color_enter As Color = Color.FromArgb(61, 147, 191)
    Private color_leave As Color = Color.Transparent
    Private _Selected As Boolean = False
    ''' <summary>
    ''' Each assignment of True repaints the highlight and raises MouseEntered again; False only
    ''' restores the transparent background and raises nothing.
    ''' </summary>
    Public Property Selected() As Boolean
        Get
            Return _Selected
        End Get
        Set(ByVal value As Boolean)
            _Selected = value
            If _Selected = True Then
                BackColor = color_enter
                RaiseEvent mouseentered(Me)
            Else
                BackColor = color_leave
            End If
        End Set
    End Property

    Private m_Preset As Converter.Profile.Preset = Nothing
    Public Property Preset() As Converter.Profile.Preset
        Get
            Return m_Preset
        End Get
        Set(ByVal value As Converter.Profile.Preset)
            m_Preset = value

            Dim str_name As String = Preset.presetname
            ' Labels treat a single ampersand as a mnemonic prefix, so doubling it shows it
            ' literally: "R&B" becomes "R&&B" and displays as "R&B".
            If str_name.Contains("&") Then
                str_name = str_name.Replace("&", "&&")
            End If
            lblTitle.Text = str_name
            ' Centers the title vertically: a row height of 40 and a label height of 14 give a Top
            ' of 13.
            lblTitle.Top = ((Me.Height - lblTitle.Height) / 2)
            ' Audio profiles show codec, bitrate and channels; every other format shows resolution
            ' plus video and audio codecs.
            If Profile.Format = "Audio" Then
                lblVideoAudioInfo.Text = m_Preset.audioCodec
                lblSize.Text = m_Preset.audioBitRate & "Kbps, " & m_Preset.audioChannels
            Else
                If m_Preset IsNot Nothing Then
                    Dim info As String = ""
                    ' Both dimensions must be nonzero, so 1280x0 still shows the original-size
                    ' text.
                    If Preset.VideoWidth <> 0 And Preset.VideoHeight <> 0 Then
                        info = String.Format("size up to {0}x{1}", Preset.VideoWidth, Preset.VideoHeight)
                    Else
                        info = "orginal size"
                    End If
                    lblSize.Text = info

                    Dim info2 As String = ""
                    If Preset.AudioEnable Then
                        info2 = String.Format("{0}, {1}", Preset.VideoCodec, Preset.AudioCodec)
                    Else
                        info2 = String.Format("{0}, No audio", Preset.VideoCodec)
                    End If
                    lblVideoAudioInfo.Text = info2
                End If
            End If

            ' Tag remembers the loaded image name, so the image is fetched only when the name
            ' changes.
            If picImage.Tag <> Preset.imageName Then
                picImage.Tag = Preset.imageName
                picImage.Image = Converter.profile.getPresetImage(Preset.imageName)
            End If

            btnDelete.Visible = m_Preset.isCustom

            ' Labels are right-aligned; for custom presets the size label sits 5 pixels left of
            ' the delete button instead of the edge.
            lblVideoAudioInfo.Left = Me.Width - lblVideoAudioInfo.Width - 8
            If m_Preset.isCustom Then
                lblSize.Left = btnDelete.Left - lblSize.Width - 5
            Else
                lblSize.Left = Me.Width - lblSize.Width - 3
            End If
        End Set
    End Property

    Private m_Profile As Converter.Profile.ProfileInfo = Nothing
    Public Property Profile() As converter.Profile.ProfileInfo
        Get
            Return m_Profile
        End Get
        Set(ByVal value As converter.Profile.ProfileInfo)
            m_Profile = value
        End Set
    End Property

    Public Sub New(ByVal _profile As converter.Profile.ProfileInfo, ByVal _preset As converter.Profile.Preset)
        InitializeComponent()
        Me.Dock = DockStyle.Top

        Profile = _profile
        Preset = _preset
    End Sub

    ''' <summary>
    ''' One handler covers the row and all its children, so a click on any part counts; the sender
    ''' picks out the delete button.
    ''' </summary>
    Private Sub ctl_profile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Click, lblTitle.Click, lblVideoAudioInfo.Click, picImage.Click, btnDelete.Click, lblSize.Click
        If sender Is btnDelete Then
            RaiseEvent PresetDelete(Me)
        Else
            RaiseEvent PresetClick(Profile, Preset)
        End If
    End Sub
    Private Sub ctl_profile_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.MouseEnter, lblTitle.MouseEnter, lblVideoAudioInfo.MouseEnter, picImage.MouseEnter, btnDelete.MouseEnter, lblSize.MouseEnter
        ' The guard keeps MouseEntered from being raised again as the pointer moves between child
        ' controls of an already selected row.
        If Selected <> True Then Selected = True
        If sender Is btnDelete Then
            btnDelete.Image = My.Resources.delete_hover
        End If
    End Sub

    ''' <summary>
    ''' Restores the normal icon that MouseEnter swapped for the hover image.
    ''' </summary>
    Private Sub btnDelete_MouseLeave(ByVal sender As Object, ByVal e As EventArgs) Handles btnDelete.MouseLeave
        btnDelete.Image = My.Resources.delete_normal
    End Sub

End Class
