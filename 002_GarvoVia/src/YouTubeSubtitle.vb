''' <summary>
''' Fetches the list of subtitle tracks for a YouTube video, then downloads each track's text as
''' SRT. get_available_subtitles parses the track-list XML into subtitleInfo records. It then fills
''' each record's subUrl and subContent with one more request per track. subtitleInfo is only the
''' record it returns.
''' </summary>
Public Class YouTubeSubtitle
    Public Class subtitleInfo
        Public Property id As String = ""
        Public Property name As String = ""
        Public Property code As String = ""
        Public Property original As String = ""
        Public Property translated As String = ""
        Public Property subUrl As String = ""
        Public Property subContent As String = ""
    End Class

    Public Shared Function get_available_subtitles(videoID As String) As subtitleInfo()
        Dim url_get_available_sub As String = String.Format("http://video.google.com/timedtext?hl=en&type=list&v={0}", videoID)
        Dim str_sub As String = EasyHttp.Send(url_get_available_sub, "", EasyHttp.HTTPMethod.GET, "", Nothing, "", "", "application/x-www-form-urlencoded")
        Dim index As Integer = 0
        Dim sub_array As subtitleInfo() = Nothing
        ' An empty reply, or one beginning with Exception, leaves sub_array as Nothing. The second
        ' loop is then skipped and Nothing is returned.
        If Not (str_sub = "" OrElse str_sub.StartsWith("Exception")) Then
            Dim xml As New Xml.XmlDocument()
            Try
                xml.Load(Tools.GetStreamFromString(str_sub))
            Catch ex As Xml.XmlException
                ' XML that cannot be parsed gives Nothing, the same result as having no tracks.
                Return Nothing
            End Try
            Dim listNode As Xml.XmlNodeList = xml.SelectNodes("/transcript_list/track")
            If listNode.Count > 0 Then
                For Each subNode As Xml.XmlNode In listNode
                    ' The array grows by one slot per track node, so its length ends equal to the
                    ' node count.
                    ReDim Preserve sub_array(index)
                    sub_array(index) = New subtitleInfo()
                    With sub_array(index)
                        ' Each track must carry all five attributes, since a missing one is
                        ' Nothing and reading its Value throws.
                        .id = subNode.Attributes("id").Value
                        .name = subNode.Attributes("name").Value
                        .code = subNode.Attributes("lang_code").Value
                        .original = subNode.Attributes("lang_original").Value
                        .translated = subNode.Attributes("lang_translated").Value
                    End With

                    index = index + 1
                Next
            End If
        End If
        If Not (sub_array Is Nothing OrElse sub_array.Length <= 0) Then
            For Each sa As subtitleInfo In sub_array
                ' fmt=srt asks for SRT text. The name is URI-escaped, while code and videoID are
                ' inserted as given.
                Dim surl As String = String.Format("http://www.youtube.com/api/timedtext?lang={0}&v={1}&fmt={2}&name={3}", sa.code, videoID, "srt", Uri.EscapeDataString(sa.name))
                sa.subUrl = surl
                ' The requests run one after another, so the total time grows with the number of
                ' tracks.
                sa.subContent = EasyHttp.Send(surl, "", EasyHttp.HTTPMethod.GET, "", Nothing, "", "", "application/x-www-form-urlencoded")
            Next
        End If
        Return sub_array
    End Function
End Class
