' Represents one source video as a row in a ListView. The constructor reads duration and size from
' the supplied MediaInfo, works out how much of the video may be processed, and fills the visible
' columns. The Status setter keeps the row icon and the progress bar in step with the conversion
' state, so callers update the row by assigning Status as work proceeds.
Imports ZenvitorProgressBar
Public Class ctl_itunes_item
    Inherits ListViewItem

#Region "数据"

    Dim _status As iTunesStatus = iTunesStatus.Waitting


    ''' <summary>
    ''' 要转换的源文件
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property InputFullName As String = ""

    ''' <summary>
    ''' 输出文件
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property OutputFullName As String = ""

    ''' <summary>
    ''' 输入的文件的Mediainfo
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property MI As MediaInfoWrapper.MediaInfo = Nothing
    ''' <summary>
    ''' 总时间长度
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property DurationTotal As Int32 = 0
    ''' <summary>
    ''' 裁剪后的时间长度
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property DurationTrim As Int32 = 0


    Public Property Status() As iTunesStatus
        Get
            Return _status
        End Get
        Set(ByVal value As iTunesStatus)
            _status = value
            ' The enum value doubles as the image index, so the ListView's image order must match
            ' the iTunesStatus order.
            Me.ImageIndex = _status
            Select Case _status
                Case iTunesStatus.Complete
                    ' Marking Complete fills the bar to its maximum, whatever progress was last
                    ' reported.
                    Me.ProgressBar.Value = Me.ProgressBar.Maximum
                Case iTunesStatus.Converting
                Case iTunesStatus.Error
                Case iTunesStatus.Waitting
            End Select
        End Set
    End Property

    ''' <summary>
    ''' 进度条
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property ProgressBar() As ZenvitorProgressBar.SmartProgressBar

#End Region

#Region "构造函数"

    Public Sub New(fileName As String, mediaInfo As MediaInfoWrapper.MediaInfo)

        Me.InputFullName = fileName
        Me.MI = mediaInfo
        ' Play time divided by 1000 gives seconds, and CType rounds to the nearest integer rather
        ' than truncating.
        Me.DurationTotal = CType(Me.MI.General(0).PlayTime / 1000, Integer)
        ' When not registered, videos over 60 s are limited to a third of their length, capped at
        ' 60 s. So 120 s gives 40, 300 s gives 100 capped to 60, and 45 s keeps all 45.
        If Reg.Registered = False Then
            If (Me.DurationTotal > 60) Then
                Me.DurationTrim = CType(Me.DurationTotal / 3, Int32)
                If (Me.DurationTrim > 60) Then
                    Me.DurationTrim = 60
                End If
            Else
                Me.DurationTrim = Me.DurationTotal
            End If
        Else
            Me.DurationTrim = Me.DurationTotal

        End If


        Dim name = System.IO.Path.GetFileName(Me.InputFullName)
        Dim size = FormatSizeFromByte(MI.General(0).FileSize, 2)
        Dim time = FormatTimeFromSecondsToHHMMSS(Me.DurationTotal)
        Status = iTunesStatus.Waitting
        ' These follow the item text in SubItems(0), so name, size and duration fill the second to
        ' fourth columns.
        Me.SubItems.Add(name)
        Me.SubItems.Add(size)
        Me.SubItems.Add(time)

    End Sub
#End Region

End Class
