''' <summary>
''' Holds one playback device's index and name, and uses the name as its display text through
''' ToString.
''' </summary>
Public Class AudioSourceItemPlaybackDevice

#Region "properties"

    Public Property DeviceIndex As Integer = 0

    Public Property DeviceName As String = ""

    Public Property SelectedIndex As Integer = 0

#End Region

#Region "overwrite functions"

    Public Overrides Function ToString() As String

        Return Me.Text

    End Function

#End Region

#Region "The constructor with parameters"

    Public Sub New(Device_Index As Integer, Device_Name As String)

        DeviceIndex = Device_Index

        DeviceName = Device_Name

        ' Text is copied from the name only here, so later changes to DeviceName don't change what
        ' ToString shows.
        Text = Me.DeviceName

    End Sub

#End Region

    Public Property Text As String

End Class
