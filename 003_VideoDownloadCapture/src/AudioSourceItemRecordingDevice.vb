''' <summary>
''' Pairs a recording device with one of its input channels, and shows both as a single "device,
''' channel" label through ToString.
''' </summary>
Public Class AudioSourceItemRecordingDevice

#Region "properties"

    Public Property DeviceIndex As Integer = 0

    Public Property DeviceName As String = ""

    Public Property ChannelIndex As Integer = 0

    Public Property ChannelName As String = ""

    ''' <summary>
    ''' The constructor never sets this, so it stays 0 unless a caller assigns it.
    ''' </summary>
    Public Property SelectedIndex As Integer = 0

    Public Property ChannelType As AudioSoundRecorder.enumInputChannelTypes

#End Region

#Region "overwrite functions"

    Public Overrides Function ToString() As String

        Return Me.Text

    End Function

#End Region

#Region "The constructor with parameters"

    ''' <summary>
    ''' The constructor with parameters
    ''' </summary>
    Public Sub New(Device_Index As Integer, Device_Name As String, Channel_Index As Integer, Channel_Name As String, Channel_Type As AudioSoundRecorder.enumInputChannelTypes)

        DeviceIndex = Device_Index

        DeviceName = Device_Name

        ChannelIndex = Channel_Index

        ChannelName = Channel_Name

        ChannelType = Channel_Type

        ' The label is built once here. For example, device "Mic" with channel "Left" gives "Mic,
        ' Left", and later property changes don't update it.
        Text = $"{Me.DeviceName}, {Me.ChannelName}"

    End Sub

#End Region

    Public Property Text As String

End Class
