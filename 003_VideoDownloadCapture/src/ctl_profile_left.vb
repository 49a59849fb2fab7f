' Represents one conversion format as a row docked to the top of its container. Entering the row,
' its label or either image marks it selected. Selecting it paints the highlight color and arrow
' and raises MouseEntered, then MouseHovered follows. The host clears the highlight by setting
' Selected to False.
Imports VideoDownloadCapture.Converter

Public Class ctl_profile_left
    Public Event MouseHovered(ByVal sender As ctl_profile_left, ByVal profile As Converter.Profile.ProfileInfo)
    Public Event MouseEntered(ByVal sender As ctl_profile_left, ByVal profile As Converter.Profile.ProfileInfo)
    Dim color_enter As Color = Color.FromArgb(61, 147, 191)
    Dim color_leave As Color = Color.Transparent

    Private _Selected As Boolean = False
    Property Selected As Boolean
        Get
            Return _Selected
        End Get
        Set(ByVal value As Boolean)
            _Selected = value
            If _Selected = True Then
                Me.BackColor = color_enter
                picNext.Image = My.Resources.profile_next1
                RaiseEvent MouseEntered(Me, Profile)
            Else
                Me.BackColor = color_leave
                picNext.Image = Nothing
                _RaiseEvent = False
            End If
        End Set
    End Property
    Property Profile As Converter.Profile.ProfileInfo
    Sub New(ByVal _profile As Converter.Profile.ProfileInfo)
        InitializeComponent()
        Profile = _profile
        lblTitle.Text = "to " & _profile.Format
        ' Centers the label vertically, e.g. a row height of 40 and a label height of 20 give a
        ' top of 10.
        lblTitle.Top = (Me.Height - lblTitle.Height) / 2
        picImage.Image = Converter.Profile.GetProfileImage(_profile.Format)
        Me.Dock = DockStyle.Top
    End Sub


#Region "mouse effect"
    Private _RaiseEvent As Boolean = False
    Private Sub ctl_profile_left_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.MouseEnter, lblTitle.MouseEnter, picImage.MouseEnter, picNext.MouseEnter
        ' The guard stops moves between the row's child controls from raising both events again
        ' while the row stays selected.
        If Selected = False Then
            Selected = True
            RaiseEvent MouseHovered(Me, Profile)
        End If
    End Sub
#End Region
End Class
