' Picks a playable address, or a segment set, from a VideoInfo for a requested format, with one
' Shared function per video site. Each function reads that site's URL holder on the VideoInfo and
' takes the preferred entry. When that entry is empty, it walks down a fixed chain of lesser
' qualities, often by calling itself with a lower format or resolution. The URL functions end by
' falling back to vi.urlVideo. The Youku and CNTV functions instead choose one VideoSegments entry
' by format name. No state is kept between calls.
Imports System.Web

''' <summary>
''' get the url related the video format
''' </summary>
Public Class VideoQualityURL
    ''' <summary>
    ''' get you tube video url
    ''' </summary>
    Public Shared Function getYouTubeVideoUrl(vi As VideoInfo, fmt As YouTubeVideoFormat, resolution As String) As String
        ' Starting from vi.urlVideo means that a Nothing YouTubeVideoUrls, or a fmt value not
        ' handled below, returns the generic URL unchanged.
        Dim url As String = vi.urlVideo
        If Not vi.YouTubeVideoUrls Is Nothing Then
            Try
                With vi.YouTubeVideoUrls
                    ' Fallback order runs downward: 3072p to HD to MP4 to WEBM to FLV to 3GP, with
                    ' 3D joining at HD. The chain never loops back, so the recursion ends. In VB,
                    ' comparing a Nothing string with "" gives True, so unset fields also count as
                    ' missing.
                    Select Case fmt
                        Case YouTubeVideoFormat.videoHD3072p
                            url = .itag38_HD_3072p
                            If url = "" Then
                                url = .dash_HD_3072P
                            End If
                            If url = "" Then
                                url = .dash_HD_2160P
                            End If
                            If url = "" Then
                                url = .dash_HD_1440P
                            End If
                            If url = "" Then
                                ' The recursive result already includes the vi.urlVideo fallback,
                                ' so later empty checks in a caller fire only when urlVideo is
                                ' itself empty. Example: videoHD3072p with no 3072p, 2160p or
                                ' 1440p entry asks for HD "1080P". That call tries itag37, then
                                ' dash 1080P, then itag22 720P, before dropping to MP4.
                                url = getYouTubeVideoUrl(vi, YouTubeVideoFormat.videoHD, "1080P")
                            End If
                        Case YouTubeVideoFormat.videoHD
                            ' Only the exact, case-sensitive string "1080P" is matched here; any
                            ' other string, including "720P", takes the 720p branch.
                            Select Case resolution
                                Case "1080P"
                                    url = .itag37_HD_1080P
                                    If url = "" Then
                                        url = .dash_HD_1080P
                                    End If
                                    If url = "" Then
                                        url = .itag22_HD_720P
                                    End If
                                Case Else
                                    url = .itag22_HD_720P
                                    If url = "" Then
                                        url = .dash_HD_720P
                                    End If
                            End Select
                            If url = "" Then
                                ' resolution is passed through unchanged, so a 3072p request
                                ' arrives at MP4 and then WEBM as "1080P" and enters the WEBM
                                ' 1080P chain.
                                url = getYouTubeVideoUrl(vi, YouTubeVideoFormat.videoMP4, resolution)
                            End If
                        Case YouTubeVideoFormat.videoMP4
                            url = .itag18_MP4
                            If url = "" Then
                                url = .dash_MP4
                            End If
                            If url = "" Then
                                url = getYouTubeVideoUrl(vi, YouTubeVideoFormat.videoWEBM, resolution)
                            End If
                        Case YouTubeVideoFormat.videoWEBM
                            ' Each WEBM step tries the itag URL, then the dash URL, then recurses
                            ' one resolution lower; 360P is the lowest and drops through to FLV.
                            ' An unlisted resolution tries only the 480p pair.
                            Select Case resolution
                                Case "1080P"
                                    url = .itag46_WEBM_1080P
                                    If url = "" Then
                                        url = .dash_WEBM_1080P
                                    End If
                                    If url = "" Then
                                        url = getYouTubeVideoUrl(vi, YouTubeVideoFormat.videoWEBM, "720P")
                                    End If
                                Case "720P"
                                    url = .itag45_WEBM_720P
                                    If url = "" Then
                                        url = .dash_WEBM_720P
                                    End If
                                    If url = "" Then
                                        url = getYouTubeVideoUrl(vi, YouTubeVideoFormat.videoWEBM, "480P")
                                    End If
                                Case "480P"
                                    url = .itag44_WEBM_480P
                                    If url = "" Then
                                        url = .dash_WEBM_480P
                                    End If
                                    If url = "" Then
                                        url = getYouTubeVideoUrl(vi, YouTubeVideoFormat.videoWEBM, "360P")
                                    End If
                                Case "360P"
                                    url = .itag43_WEBM_360p
                                    If url = "" Then
                                        url = .dash_WEBM_360p
                                    End If
                                Case Else
                                    url = .itag44_WEBM_480P
                                    If url = "" Then
                                        url = .dash_WEBM_480P
                                    End If
                            End Select
                            If url = "" Then
                                ' The FLV call gets the same resolution string. For one outside
                                ' its list, such as "1080P", only itag35 480p is tried before 3GP,
                                ' where the same string selects itag17 144p.
                                url = getYouTubeVideoUrl(vi, YouTubeVideoFormat.videoFLV, resolution)
                            End If
                        Case YouTubeVideoFormat.videoFLV
                            Select Case resolution
                                Case "480P"
                                    ' 480P, 360P and 270P each step one resolution lower by
                                    ' recursion; 240P has no lower FLV entry and ends at 3GP.
                                    url = .itag35_FLV_480P
                                    If url = "" Then
                                        url = getYouTubeVideoUrl(vi, YouTubeVideoFormat.videoFLV, "360P")
                                    End If
                                Case "360P"
                                    url = .itag34_FLV_360P
                                    If url = "" Then
                                        url = getYouTubeVideoUrl(vi, YouTubeVideoFormat.videoFLV, "270P")
                                    End If
                                Case "270P"
                                    url = .itag6_FLV_270P
                                    If url = "" Then
                                        url = getYouTubeVideoUrl(vi, YouTubeVideoFormat.videoFLV, "240P")
                                    End If
                                Case "240P"
                                    url = .itag5_FLV_240P
                                Case Else
                                    url = .itag35_FLV_480P
                            End Select
                            If url = "" Then
                                url = getYouTubeVideoUrl(vi, YouTubeVideoFormat.video3GP, resolution)
                            End If
                        Case YouTubeVideoFormat.video3GP
                            Select Case resolution
                                Case "240P"
                                    ' 240P tries itag36 and then itag17 144p; any other resolution
                                    ' goes straight to 144p. 3GP is the end of the chain and does
                                    ' not recurse.
                                    url = .itag36_3GP_240P
                                    If url = "" Then
                                        url = .itag17_3GP_144P
                                    End If
                                Case Else
                                    url = .itag17_3GP_144P
                            End Select
                        Case YouTubeVideoFormat.video3D
                            ' With no Case Else here, a resolution other than these four leaves
                            ' url holding vi.urlVideo from the start. In that case the HD fallback
                            ' below runs only if urlVideo is empty.
                            Select Case resolution
                                Case "1080P"
                                    url = .itag85_3D_1080P
                                    If url = "" Then
                                        url = getYouTubeVideoUrl(vi, YouTubeVideoFormat.video3D, "720P")
                                    End If
                                Case "720P"
                                    url = .itag84_3D_720P
                                    If url = "" Then
                                        url = getYouTubeVideoUrl(vi, YouTubeVideoFormat.video3D, "480P")
                                    End If
                                Case "480P"
                                    url = .itag83_3D_480P
                                    If url = "" Then
                                        url = getYouTubeVideoUrl(vi, YouTubeVideoFormat.video3D, "360P")
                                    End If
                                Case "360P"
                                    url = .itag82_3D_360P
                            End Select
                            If url = "" Then
                                url = getYouTubeVideoUrl(vi, YouTubeVideoFormat.videoHD, "1080P")
                            End If
                    End Select
                End With
            Catch ex As Exception

            End Try
        End If
        ' Any exception while reading the URL fields is swallowed by the empty Catch above. The
        ' function then returns whatever url held at that point, or vi.urlVideo if url was empty.
        If url = "" Then
            url = vi.urlVideo
        End If
        Return url
    End Function

    ''' <summary>
    ''' get daily.motion url
    ''' </summary>
    Public Shared Function getDailymotionVideoUrl(vi As VideoInfo, fmt As DailymotionVideoFormat) As String
        ' url starts empty rather than at urlVideo, so an unmatched fmt also ends in the fallback
        ' at the bottom. Quality chain: 1080P uses hd1080URL, 720P hd720URL, 480P hqURL, 380P
        ' sdURL and 240P ldURL, with each step recursing one level lower.
        Dim url As String = ""
        If Not vi.DailymotionVideoUrls Is Nothing Then
            With vi.DailymotionVideoUrls
                Select Case fmt
                    Case DailymotionVideoFormat.video1080P
                        url = .hd1080URL
                        If url = "" Then
                            url = getDailymotionVideoUrl(vi, DailymotionVideoFormat.video720P)
                        End If
                    Case DailymotionVideoFormat.video720P
                        url = .hd720URL
                        If url = "" Then
                            url = getDailymotionVideoUrl(vi, DailymotionVideoFormat.video480P)
                        End If
                    Case DailymotionVideoFormat.video480P
                        url = .hqURL
                        If url = "" Then
                            url = getDailymotionVideoUrl(vi, DailymotionVideoFormat.video380P)
                        End If
                    Case DailymotionVideoFormat.video380P
                        url = .sdURL
                        If url = "" Then
                            url = getDailymotionVideoUrl(vi, DailymotionVideoFormat.video240P)
                        End If
                    Case DailymotionVideoFormat.video240P
                        ' Lowest level: an empty ldURL has no further step inside the chain and
                        ' goes to vi.urlVideo.
                        url = .ldURL
                End Select
            End With
        End If
        If url = "" Then
            url = vi.urlVideo
        End If
        Return url
    End Function

    ''' <summary>
    ''' get vimeo url
    ''' </summary>
    Public Shared Function getVimeoVideoUrl(vi As VideoInfo, fmt As VimeoVideoFormat) As String
        Dim url As String = ""
        If Not vi.VimeoVideoUrls Is Nothing Then
            With vi.VimeoVideoUrls
                Select Case fmt
                    ' HD does not fall back to SD; an empty urlHD goes straight to vi.urlVideo. SD
                    ' tries urlMobile before that.
                    Case VimeoVideoFormat.videoHD
                        url = .urlHD
                    Case VimeoVideoFormat.videoSD
                        url = .urlSD
                        If url = "" Then
                            url = .urlMobile
                        End If
                End Select
            End With
        End If
        If url = "" Then
            url = vi.urlVideo
        End If
        Return url
    End Function

    ''' <summary>
    ''' get youku video info
    ''' </summary>
    Public Shared Function getYouKuVideoInfo(vi As VideoInfo, fmt As YoukuVideoFromat) As VideoInfo.VideoSegments
        ' An empty segment array makes the function return Nothing instead of a segment.
        If vi.SegmentVideoUrls.Length > 0 Then
            Dim formats As String()
            ' This is the default preference for any fmt other than MP4 or FLV: hd2, then mp4,
            ' then flv.
            formats = New String() {"hd2", "mp4", "flv"}
            Select Case fmt
                Case YoukuVideoFromat.videoMP4
                    formats = New String() {"mp4", "flv", "hd2"}
                Case YoukuVideoFromat.videoFLV
                    formats = New String() {"flv", "mp4", "hd2"}
            End Select
            ' The outer loop runs over preferences, so the first preferred format found anywhere
            ' in the array beats array order. Example: segments [flv, mp4] with videoMP4 returns
            ' the mp4 entry. With an unlisted fmt, hd2 is absent, so mp4 is returned as well.
            ' Names are compared lower-cased and trimmed.
            For Each fm As String In formats
                For Each segment As VideoInfo.VideoSegments In vi.SegmentVideoUrls
                    If segment.format.ToLower.Trim = fm.ToLower.Trim Then
                        Return segment
                    End If
                Next
            Next
            ' When no segment carries any of the three names, the first segment is returned as a
            ' last resort.
            Return vi.SegmentVideoUrls(0)
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' get cntv video info
    ''' </summary>
    Public Shared Function getCNTVVideoInfo(vi As VideoInfo) As VideoInfo.VideoSegments
        ' Selection works as in the Youku function, but with a fixed preference of hd, standard,
        ' low and no format argument. An empty array gives Nothing, and unmatched names give the
        ' first segment.
        If vi.SegmentVideoUrls.Length > 0 Then
            Dim formats As String()
            formats = New String() {"hd", "standard", "low"}
            For Each fm As String In formats
                For Each segment As VideoInfo.VideoSegments In vi.SegmentVideoUrls
                    If segment.format.ToLower.Trim = fm.ToLower.Trim Then
                        Return segment
                    End If
                Next
            Next
            Return vi.SegmentVideoUrls(0)
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' get vevo video url
    ''' </summary>
    Public Shared Function getVevoVideoUrl(vi As VideoInfo, fmt As VevoVideoFromat, Optional currentUrl As String = "") As String
        Dim url As String = ""
        ' Without a current URL, the fixed fields are read by format, and MOBILE reuses urlSD.
        ' With a current URL, the urls table is searched for another URL of the same format.
        If currentUrl = "" Then
            With vi.VevoVideoUrls
                Select Case fmt
                    Case VevoVideoFromat.videoHD
                        url = .urlHD
                    Case VevoVideoFromat.videoSD
                        url = .urlSD
                    Case VevoVideoFromat.videoMOBILE
                        url = .urlSD
                End Select
            End With
        Else
            With vi.VevoVideoUrls
                ' Entries map a URL key to its VevoVideoFromat value. The first entry whose format
                ' equals fmt and whose URL differs from currentUrl is taken, so the table's
                ' enumeration order decides which alternative comes back.
                For Each ent As DictionaryEntry In vi.VevoVideoUrls.urls
                    Dim fmt2 As VevoVideoFromat = CType(ent.Value, VevoVideoFromat)
                    Dim url2 As String = ent.Key
                    If fmt2 = fmt Then
                        If url2 <> currentUrl Then
                            url = url2
                            Exit For
                        End If
                    End If
                Next
            End With
        End If
        ' Both branches fall back to vi.urlVideo when nothing was found, including when the table
        ' holds no other URL of the requested format.
        If url = "" Then
            url = vi.urlVideo
        End If
        Return url
    End Function
End Class
