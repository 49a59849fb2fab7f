' Serves lynda lesson links from data cached earlier instead of fetching pages itself. Callers
' store each lesson URL's HTML with addHashTable and its available files with
' addVideoFormatsIntoHashTable. getInfo reads both back by the same URL key and picks a file
' through getPreferredFormat with link checking on. It raises needLogin when no file passes and
' isLoggedIn is False. Both shared hashtables are created on first insert, and a repeated URL
' replaces its earlier entry.
Imports System.Web

''' <summary>
''' needLogin is Shared, so every handler attached to it receives the URL of every request that
''' fails for lack of login.
''' </summary>
Public Class lynda
    Public Shared Event needLogin(ByVal url As String)
    ''' <summary>
    ''' Takes the preferred file that the course list kept for this lesson; without one, and when
    ''' not logged in, raises needLogin.
    ''' </summary>
    Public Shared Function getInfo(ByVal url As String) As VideoInfo
        Dim vi As New VideoInfo
        ' A URL that was never cached yields empty HTML here.
        vi.Title = Tools.getTitle(info.getHtmlFromHashTable(url))
        ' Passing vi lets getPreferredFormat write the result of each link check into its log.
        Dim lf As SearchInfo.LyndaVideoFormat = info.getPreferredFormat(info.getVideoFormatsFromHashTable(url), True, vi)
        If lf IsNot Nothing Then
            vi.urlVideo = lf.FileUrl
            vi.ExtName = lf.Extension
        ElseIf Not info.isLoggedIn Then
            RaiseEvent needLogin(url)
        End If
        Return vi
    End Function

    Public Class info
        ''' <summary>
        ''' Returns the first digit run in the last path segment, so ".../12345-4.html" gives
        ''' "12345". A malformed URL throws inside the Try, and the function returns "".
        ''' </summary>
        Public Shared Function getVideoIDfromCourseUrl(ByVal courseURL As String) As String
            Try
                Dim uCourseUrl = New Uri(courseURL)
                Dim path = uCourseUrl.AbsolutePath
                Dim video_id = Tools.regGet(uCourseUrl.Segments(uCourseUrl.Segments.Length - 1), "\d+")
                Return video_id
            Catch ex As Exception
            End Try
            Return ""
        End Function

        ''' <summary>
        ''' With no declared return type, the result is an Object holding a String. The course id
        ''' comes from a path ending "/&lt;digits&gt;-2.html", so ".../89817-2.html" gives 89817.
        ''' </summary>
        Public Shared Function getCourseJsonURL(ByVal url As String)
            Try
                'copy video id 
                'http://www.lynda.com/ajax/player?courseId=89817&type=course&_=2013119163721
                Dim video_id = Tools.regGet(Tools.regGet(url, "/\d+-2.html"), "\d+")
                If video_id <> "" Then
                    ' The _= value joins year, month, day, hour, minute and second without zero
                    ' padding. It only makes the URL differ between calls and cannot be read back
                    ' as a time.
                    Return String.Format("http://www.lynda.com/ajax/player?courseId={0}&type=course&_={1}", video_id,
                                         String.Format("{0}{1}{2}{3}{4}{5}", Now.Year, Now.Month, Now.Day, Now.Hour,
                                                       Now.Minute, Now.Second))
                End If
            Catch ex As Exception
            End Try
            Return ""
        End Function

        'dictionary between url and html
        Private Shared Property ht As Hashtable = Nothing


        ''' <summary>
        ''' The existing entry is removed before Add, because Hashtable.Add throws on a duplicate
        ''' key.
        ''' </summary>
        Public Shared Sub addHashTable(ByVal url As String, ByVal html As String)
            If ht Is Nothing Then
                ht = New Hashtable
            End If
            If ht.ContainsKey(url) Then
                ht.Remove(url)
            End If
            ht.Add(url, html)
        End Sub
        Public Shared Function getHtmlFromHashTable(ByVal url As String) As String
            If ht IsNot Nothing Then
                If ht.ContainsKey(url) Then
                    Return CType(ht(url), String)
                End If
            End If
            Return ""
        End Function

        Public Shared Property isLoggedIn As Boolean = False


        ''' <summary>
        ''' The search is format-major. Every resolution of f4v is tried before any mp4, and within
        ''' a format the order runs from 1080 down to 240. A file with any other extension or
        ''' resolution is never chosen. For example, given {mp4 720, f4v 360}, f4v 360 wins. With
        ''' verifyUrl, entries with an empty FileUrl are skipped, and each remaining candidate is
        ''' probed and logged into vi if vi was given. The first candidate that passes is returned.
        ''' A Nothing list, no match, or any exception gives Nothing.
        ''' </summary>
        Public Shared Function getPreferredFormat(ByVal lyndaFormats() As SearchInfo.LyndaVideoFormat, Optional ByVal verifyUrl As Boolean = False,
                                                  Optional ByRef vi As VideoInfo = Nothing) As SearchInfo.LyndaVideoFormat
            Dim formats() As String = New String() _
        {"f4v", "mp4", "mov", "wmv", "3gp"}
            Dim resolutions() As String = New String() _
        {"1080", "720", "540", "360", "240"}
            Try
                If lyndaFormats IsNot Nothing Then
                    For Each format As String In formats
                        For Each resolution As String In resolutions
                            For Each lf As SearchInfo.LyndaVideoFormat In lyndaFormats
                                If lf.Extension = format Then
                                    If lf.Resolution = resolution Then
                                        If verifyUrl Then
                                            If Not lf.FileUrl = "" Then
                                                Dim rtn = EasyHttp.isValideVideoUrl(lf.FileUrl)
                                                If vi IsNot Nothing Then
                                                    vi.addLogs(String.Format("check url: {0}=>{1}p {2} *[{3}]*",
                                                                             lf.Extension, lf.Resolution, lf.FileUrl, rtn))
                                                End If
                                                If rtn = True Then
                                                    Return lf
                                                End If
                                            End If
                                        Else
                                            Return lf
                                        End If

                                    End If
                                End If

                            Next
                        Next

                    Next
                End If
            Catch ex As Exception
            End Try
            Return Nothing
        End Function

        'dictionary between url and LyndaVideoFormat()
        Private Shared Property htUrls As Hashtable = Nothing


        ''' <summary>
        ''' Uses the same replace-on-duplicate rule as addHashTable, keyed by video URL.
        ''' </summary>
        Public Shared Sub addVideoFormatsIntoHashTable(ByVal videoUrl As String, ByVal formats() As SearchInfo.LyndaVideoFormat)
            If htUrls Is Nothing Then
                htUrls = New Hashtable
            End If
            If htUrls.ContainsKey(videoUrl) Then
                htUrls.Remove(videoUrl)
            End If
            htUrls.Add(videoUrl, formats)
        End Sub

        'get video formats from hash table
        Public Shared Function getVideoFormatsFromHashTable(ByVal videoUrl As String) As SearchInfo.LyndaVideoFormat()
            ' Returns Nothing when this URL was never cached, and getPreferredFormat treats that
            ' as no match.
            If htUrls IsNot Nothing Then
                If htUrls.ContainsKey(videoUrl) Then
                    Return CType(htUrls(videoUrl), SearchInfo.LyndaVideoFormat())
                End If
            End If
            Return Nothing
        End Function
    End Class
End Class
