' Builds one list view row from a search result. The title becomes the row text, the duration text
' and seconds are kept, and the remaining columns are filled per website. A link starting with
' rtmp is replaced by an rtmpdump command line that saves an .flv file named after the sanitized
' title in the configured download folder.
Imports GarvoVia

Public Class ctl_channel_item
    Inherits ListViewItem

    Private _videoUrl As String = ""
    Private _videoDuration As Integer = 0

    Public ReadOnly Property videoUrl() As String
        Get
            Return _videoUrl
        End Get
    End Property

    Public Property videoTitle() As String
        Get
            Return Me.Text
        End Get
        Set(ByVal value As String)
            Me.Text = value
        End Set
    End Property

    Public ReadOnly Property videoDuration() As Integer
        Get
            Return _videoDuration
        End Get
    End Property

    Public Sub New(ByVal entry As SearchInfo.VideoEntry, ByVal website As WebsiteType)
        MyBase.New()

        Checked = False
        videoTitle = entry.Title
        _videoUrl = entry.Link
        'rtmp
        If _videoUrl.StartsWith("rtmp") Then
            ' The folder from Tools.CheckFolderPath is joined directly to the title, after
            ' characters that are invalid in file names become underscores.
            Dim strFilePath As String = String.Format("{0}{1}.flv", Tools.CheckFolderPath(Config.DownloadPath), ToFileName(videoTitle))
            ' Double quotes are stripped so neither value can end its quoted argument early; a
            ' title of Intro: Part 1 gives an -o path ending Intro_ Part 1.flv.
            _videoUrl = String.Format("rtmpdump -r ""{0}"" -o ""{1}""", _videoUrl.Replace("""", ""), strFilePath.Replace("""", ""))
        End If

        SubItems.Add(entry.Duration)
        _videoDuration = entry.Seconds
        ' Each site adds its own two columns after the duration. Lynda also marks locked entries
        ' with image 0 and shows the current video in red on pale yellow.
        Select Case website
            Case WebsiteType.YouTube
                Dim size As Double = Nothing
                If (size > 0) Then
                    SubItems.Add(size)
                Else
                    SubItems.Add("")
                End If
                SubItems.Add(entry.Pubdate)
            Case WebsiteType.VEVO
                SubItems.Add(entry.ArtistName)
                SubItems.Add(entry.Genres)
            Case WebsiteType.SafariBooksOnline
                SubItems.Add(entry.Lesson)
                SubItems.Add(entry.Resolution)
            Case WebsiteType.Lynda
                SubItems.Add("")
                SubItems.Add(entry.Pubdate)
                If entry.NeedLogin = True Then
                    ImageIndex = 0
                    ToolTipText = "This video is locked. You need to login Lynda to download it"
                End If
                If entry.isCurrentVideo = True Then
                    ForeColor = Color.Red
                    BackColor = Color.FromArgb(255, 255, 204)
                End If
            Case WebsiteType.RAITV
                SubItems.Add(entry.Pubdate)
                SubItems.Add(entry.AuthorName)
            Case WebsiteType.NHKOnline
                SubItems.Add(entry.Pubdate)
                SubItems.Add(entry.Category)
        End Select
    End Sub

    Private Shared Function ToFileName(ByVal name As String) As String
        If name Is Nothing Then Return ""
        Dim invalid As Char() = System.IO.Path.GetInvalidFileNameChars()
        Dim chars As Char() = name.ToCharArray()
        ' Each character listed by Path.GetInvalidFileNameChars is replaced in place, so the
        ' length stays the same; a null name gives an empty string.
        For i As Integer = 0 To chars.Length - 1
            If Array.IndexOf(invalid, chars(i)) >= 0 Then chars(i) = "_"c
        Next
        Return New String(chars)
    End Function

    Public Enum WebsiteType
        YouTube
        VEVO
        SafariBooksOnline
        Lynda
        RAITV
        NHKOnline
    End Enum
End Class
