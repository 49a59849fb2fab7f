''' <summary>
''' The cache of the search-result panel of the download tab.
''' </summary>
Partial Module Tools

    ''' <summary>The search results shown in the download tab, kept across runs (SaveCacheSearch on exit).</summary>
    Public Class Cache
        Public Shared Property PanelSearchResult As Panel

        Private Shared ReadOnly Property fileCacheSearch As String
            Get
                Return IO.Path.Combine(Config.UserAppDataPath, "SearchCache.xml")
            End Get
        End Property

        Public Shared Function LoadCacheSearch() As GarvoVia.SearchInfo.VideoEntry()
            Try
                If IO.File.Exists(fileCacheSearch) Then
                    Using s = IO.File.OpenRead(fileCacheSearch)
                        Return CType(New Xml.Serialization.XmlSerializer(GetType(GarvoVia.SearchInfo.VideoEntry())).Deserialize(s), GarvoVia.SearchInfo.VideoEntry())
                    End Using
                End If
            Catch ex As Exception
                log(ex.ToString, True)
            End Try
            Return Nothing
        End Function

        Public Shared Sub SaveCacheSearch()
            Try
                If PanelSearchResult Is Nothing Then Exit Sub
                Dim videos = PanelSearchResult.Controls.OfType(Of SearchItem)().Select(Function(si) si.VideoEntry).ToArray()
                Using s = IO.File.Create(fileCacheSearch)
                    Call New Xml.Serialization.XmlSerializer(GetType(GarvoVia.SearchInfo.VideoEntry())).Serialize(s, videos)
                End Using
            Catch ex As Exception
                log(ex.ToString, True)
            End Try
        End Sub
    End Class

End Module
