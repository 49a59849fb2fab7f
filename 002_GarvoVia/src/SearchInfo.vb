''' <summary>
''' One page of search, channel or playlist results.
''' </summary>
Public Class SearchInfo
    Public Enum SearchFrom
        YouTube
        RedTube
    End Enum

    Public Property Entrys As VideoEntry() = Nothing
    Public Property TotalResults As Integer = 0
    Public Property AuthorName As String = ""
    Public Property FeedTitle As String = ""
    Public Property nextPageToken As String = ""
    Public Property ErrorMessage As String = ""

    Public Class VideoEntry
        Public Property Title As String = ""
        Public Property Link As String = ""
        Public Property Duration As String = ""
        Public Property Seconds As Integer = 0
        Public Property Pubdate As String = ""
        Public Property ArtistName As String = ""
        Public Property Genres As String = ""
        Public Property Lesson As String = ""
        Public Property Resolution As String = ""
        Public Property NeedLogin As Boolean = False
        Public Property isCurrentVideo As Boolean = False
        Public Property AuthorName As String = ""
        Public Property Category As String = ""
        Public Property ImageURL As String = ""
        Public Property VideoID As String = ""
        Public Property RelatedURL As String = ""
        Public Property Website As SearchFrom = SearchFrom.YouTube
        Public Property Image As Image = Nothing
        Public Property Statistics As VideoStatistics = Nothing
        Public Property Description As String = ""
    End Class

    Public Class VideoStatistics
        Public Property viewCount As String = ""
    End Class

    ''' <summary>
    ''' One downloadable file of a lynda.com lesson.
    ''' </summary>
    Public Class LyndaVideoFormat
        Public Property Extension As String = ""
        Public Property Resolution As String = ""
        Public Property FileUrl As String = ""
    End Class
End Class
