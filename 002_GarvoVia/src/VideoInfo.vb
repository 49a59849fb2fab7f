''' <summary>
''' Holds everything gathered about one video: its title, source, image and media URLs, request
''' headers and cookies, stream-type flags, RTMP parameters, and per-site quality URL sets kept in
''' nested classes. Assigning Title runs the value through Tools.RemoveInvalidChars, so reads return
''' the filtered text. A log buffer is created on the first addLogs call and read back through
''' getLogs. VideoSegments adds a shared helper that requests each segment URL in turn, sums the
''' reported Content-Length values and writes a per-URL report into a ByRef string.
''' </summary>
Public Class VideoInfo
    Private _title As String = ""
    Public Property Title As String
        Get
            Return _title
        End Get
        Set(ByVal value As String)
            ' Filtering happens on write, so the backing field never holds the unfiltered value.
            _title = Tools.RemoveInvalidChars(value)
        End Set
    End Property
    ''' <summary>
    ''' Stays "flv" unless a caller assigns another extension.
    ''' </summary>
    Public Property ExtName As String = "flv"
    Public Property errInfo As String = ""
    Public Property Image As Image = Nothing
    Public Property host As String = ""
    Public Property urlSource As String = ""
    Public Property urlImage As String = ""

    ''' <summary>
    ''' single url or URL manifest file
    ''' </summary>
    Public Property urlVideo As String = ""
    Public Property userAgent As String = ""
    Public Property cookies As String = ""
    Public Property urlRedirect As String = ""
    ''' <summary>
    ''' m3u8 url
    ''' </summary>
    Public Property ism3u8 As Boolean = False
    ''' <summary>
    ''' f4m url
    ''' </summary>
    Public Property isf4m As Boolean = False
    Public Property isrtmp As Boolean = False

    'cookie file path
    Public Property cookiePath As String = ""
    Public Property rtmp_player_url As String = ""
    Public Property rtmp_play_path As String = ""
    Public Property rtmp_flash_version As String = ""
    Public Property rtmp_webpage_url As String = ""

    Public Property YouTubeVideoID As String = ""
    Public Property YouTubeVideoUrls As YouTube = Nothing
    Public Property DailymotionVideoUrls As Dailymotion = Nothing
    Public Property VimeoVideoUrls As Vimeo = Nothing
    Public Property VevoVideoUrls As Vevo = Nothing
    Public Property SegmentVideoUrls As VideoSegments() = Nothing
    ''' <summary>
    ''' Remains Nothing until something is logged, so objects that never log allocate no buffer.
    ''' </summary>
    Private Property logs As Text.StringBuilder = Nothing
    Public Sub addLogs(ByVal content As String)
        If logs Is Nothing Then
            logs = New Text.StringBuilder()
        End If
        ' Each entry is prefixed with the current local time and ends with CRLF, so getLogs
        ' returns one timestamped line per call.
        logs.Append(Now.ToString() + ": " + content + vbCrLf)
    End Sub
    Public Function getLogs() As String
        ' Gives an empty string rather than Nothing when addLogs was never called.
        If logs IsNot Nothing Then Return logs.ToString()
        Return ""
    End Function

#Region "youtube"
    Public Class YouTube
        Public Property itags As New ArrayList
        Public Property itag38_HD_3072p As String = ""
        Public Property itag37_HD_1080P As String = ""
        Public Property itag22_HD_720P As String = ""
        Public Property itag18_MP4 As String = ""
        Public Property itag46_WEBM_1080P As String = ""
        Public Property itag45_WEBM_720P As String = ""
        Public Property itag44_WEBM_480P As String = ""
        Public Property itag43_WEBM_360p As String = ""
        Public Property itag35_FLV_480P As String = ""
        Public Property itag34_FLV_360P As String = ""
        Public Property itag6_FLV_270P As String = ""
        Public Property itag5_FLV_240P As String = ""
        Public Property itag36_3GP_240P As String = ""
        Public Property itag17_3GP_144P As String = ""

        Public Property itag85_3D_1080P As String = ""
        Public Property itag84_3D_720P As String = ""
        Public Property itag83_3D_480P As String = ""
        Public Property itag82_3D_360P As String = ""

        Public Property dash_HD_3072P As String = ""
        Public Property dash_HD_2160P As String = ""
        Public Property dash_HD_1440P As String = ""
        Public Property dash_HD_1080P As String = ""
        Public Property dash_HD_720P As String = ""
        Public Property dash_MP4 As String = ""

        Public Property dash_WEBM_2160P As String = ""
        Public Property dash_WEBM_1440P As String = ""
        Public Property dash_WEBM_1080P As String = ""
        Public Property dash_WEBM_720P As String = ""
        Public Property dash_WEBM_480P As String = ""
        Public Property dash_WEBM_360p As String = ""
        Public Property dash_WEBM_240p As String = ""

        Public Property dash_MP4_Audio As String = ""
        Public Property dash_WEBM_Audio As String = ""

    End Class
#End Region

#Region "Vimeo"
    Public Class Vimeo
        Public Property urlHD As String = ""
        Public Property urlSD As String = ""
        Public Property urlMobile As String = ""
    End Class
#End Region

#Region "Dailymotion"
    Public Class Dailymotion
        Public Property sdURL As String = ""
        Public Property ldURL As String = ""
        Public Property hqURL As String = ""
        Public Property hd720URL As String = ""
        Public Property hd1080URL As String = ""
    End Class
#End Region

#Region "Vevo"
    Public Class Vevo
        Public Property urlHD As String = ""
        Public Property urlSD As String = ""
        Public Property urlLD As String = ""
        ''' <summary>
        ''' Each Vevo instance gets its own Hashtable, so separate objects do not share entries.
        ''' </summary>
        Public Property urls As Hashtable = New Hashtable
    End Class
#End Region

#Region "VideoSegments"
    Public Class VideoSegments
        Public Property format As String = ""
        Public Property size As UInteger = 0
        Public Property seconds As UInteger = 0
        ''' <summary>
        ''' Each VideoSegments instance gets its own list, and getChaptersTotalSize walks it in
        ''' insertion order.
        ''' </summary>
        Public Property videoUrls As ArrayList = New ArrayList
        ''' <summary>
        ''' check url 's Content-Length tag.
        ''' </summary>
        ''' <ReleaseDate>2015-6-5</ReleaseDate>
        Public Shared Function getChaptersTotalSize(ByVal segInfo As VideoSegments, ByRef queryLog As String) As Long
            Try
                Dim size As Long = 0
                Dim sb As New System.Text.StringBuilder
                ' The leading line break puts the first report entry on its own line.
                sb.Append(vbCrLf)
                Dim idx As Integer = 0
                For Each url As String In segInfo.videoUrls
                    Dim response As Net.HttpWebResponse = EasyHttp.GetWebResponse(url, Nothing)
                    If response Is Nothing Then
                        ' No line break follows this entry because the method returns right after
                        ' it.
                        sb.Append(String.Format("{0} -> {1} ,{2}, {3} ", idx, "error", "could not get response", url))
                        queryLog = sb.ToString()
                        Return 0
                    End If
                    If response.StatusCode = Net.HttpStatusCode.OK Then
                        ' A missing Content-Length header makes ContentLength -1, which is added
                        ' into the running total like any other value.
                        size += response.ContentLength
                        sb.Append(String.Format("{0} -> {1} , {2} ", idx, Tools.FormatSizeFromByte(response.ContentLength, 2), url))
                    Else
                        sb.Append(String.Format("{0} -> {1} ,{2}:{3}, {4} ", idx, "error", response.StatusCode, response.StatusDescription, url))
                    End If
                    ' Each response is closed before the next request, so connections are released
                    ' one at a time.
                    response.Close()
                    sb.Append(vbCrLf)
                    idx += 1
                Next
                ' Any negative total is reported as 0.
                If size < 0 Then
                    size = 0
                End If
                queryLog = sb.ToString()
                Return size
            Catch ex As Exception
                ' Any exception replaces the whole report with the exception text and makes the
                ' result 0.
                queryLog = ex.ToString()
                Return 0
            End Try
        End Function


    End Class
#End Region

End Class
