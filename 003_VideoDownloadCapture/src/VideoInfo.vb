''' <summary>
''' Holds the descriptive details of one video as eight independent text values: title, format, URL,
''' size, summary, duration, channels and resolution. Each property reads and writes its own private
''' backing field with no validation, trimming or conversion, so numeric-looking details such as
''' size, duration and resolution stay as whatever text the caller supplies. Every backing field
''' starts as an empty string, so a property that was never assigned reads as "" rather than
''' Nothing. It can still return Nothing if a caller explicitly assigns Nothing. No property depends
''' on another, so they may be set in any order.
''' </summary>
Public Class VideoInfo
    Private _VideoTitle As String = ""
    Private _VideoFormat As String = ""
    Private _VideoURL As String = ""
    Private _VideoSize As String = ""

    Private _VideoSummary As String = ""
    Private _VideoDuration As String = ""
    Private _VideoChannels As String = ""
    Private _VideoResolution As String = ""

    Public Property VideoURL() As String
        Get
            Return _VideoURL
        End Get
        Set(ByVal value As String)
            _VideoURL = value
        End Set
    End Property

    Public Property VideoTitle() As String
        Get
            Return _VideoTitle
        End Get
        Set(ByVal value As String)
            _VideoTitle = value
        End Set
    End Property

    Public Property VideoFormat() As String
        Get
            Return _VideoFormat
        End Get
        Set(ByVal value As String)
            _VideoFormat = value
        End Set
    End Property

    Public Property VideoSize() As String
        Get
            Return _VideoSize
        End Get
        Set(ByVal value As String)
            _VideoSize = value
        End Set
    End Property

    Public Property VideoSummary() As String
        Get
            Return _VideoSummary
        End Get
        Set(ByVal value As String)
            _VideoSummary = value
        End Set
    End Property

    Public Property VideoDuration() As String
        Get
            Return _VideoDuration
        End Get
        Set(ByVal value As String)
            _VideoDuration = value
        End Set
    End Property

    Public Property VideoChannels() As String
        Get
            Return _VideoChannels
        End Get
        Set(ByVal value As String)
            _VideoChannels = value
        End Set
    End Property

    Public Property VideoResolution() As String
        Get
            Return _VideoResolution
        End Get
        Set(ByVal value As String)
            _VideoResolution = value
        End Set
    End Property

End Class
