' Stand-in for iTunes (a host program reached through its COM libraries iTunesLib and ITDETECTORLib). It
' has only the members Video Download Capture calls. The detector always reports iTunes as available;
' the "library" is a text file (one line per file added: path, then play time in milliseconds from
' MediaInfo) under the user's application data, which gives the track count and total time.
Imports System.IO

Namespace ITDETECTORLib

    Public Class iTunesDetector
        Public ReadOnly Property IsiTunesAvailable As Boolean
            Get
                Return True
            End Get
        End Property
    End Class

End Namespace

Namespace iTunesLib

    Public Interface iTunesApp
        ReadOnly Property LibraryPlaylist As IITLibraryPlaylist
        ReadOnly Property Version As String
        Sub Quit()
    End Interface

    Public Class iTunesAppClass
        Implements iTunesApp

        Private ReadOnly _library As New IITLibraryPlaylist(Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "iTunes stand-in", "Library.txt"))

        Public ReadOnly Property LibraryPlaylist As IITLibraryPlaylist Implements iTunesApp.LibraryPlaylist
            Get
                Return _library
            End Get
        End Property

        Public ReadOnly Property Version As String Implements iTunesApp.Version
            Get
                Return "stand-in"
            End Get
        End Property

        Public Sub Quit() Implements iTunesApp.Quit
        End Sub
    End Class

    Public Class IITLibraryPlaylist
        Private ReadOnly _file As String

        Friend Sub New(file As String)
            _file = file
        End Sub

        Private Function Lines() As String()
            Return If(File.Exists(_file), File.ReadAllLines(_file), New String() {})
        End Function

        Public Sub AddFile(filePath As String)
            If Not File.Exists(filePath) Then Throw New FileNotFoundException(filePath)
            Dim ms As Long = 0
            Dim info As New MediaInfoWrapper.MediaInfo(filePath)
            If info.GeneralCount > 0 Then Long.TryParse(info.General(0).PlayTime, ms)
            Directory.CreateDirectory(Path.GetDirectoryName(_file))
            File.AppendAllText(_file, Path.GetFullPath(filePath) & vbTab & ms & Environment.NewLine)
        End Sub

        Public ReadOnly Property Tracks As IITTrackCollection
            Get
                Return New IITTrackCollection(Lines().Length)
            End Get
        End Property

        ' Total play time of the library as h:mm:ss.
        Public ReadOnly Property Time As String
            Get
                Dim ms As Long = 0
                For Each line As String In Lines()
                    Dim v As Long
                    If Long.TryParse(line.Substring(line.LastIndexOf(vbTab) + 1), v) Then ms += v
                Next
                Dim t As TimeSpan = TimeSpan.FromMilliseconds(ms)
                Return String.Format("{0}:{1:00}:{2:00}", CLng(Math.Floor(t.TotalHours)), t.Minutes, t.Seconds)
            End Get
        End Property
    End Class

    Public Class IITTrackCollection
        Public ReadOnly Property Count As Integer

        Friend Sub New(count As Integer)
            Me.Count = count
        End Sub
    End Class

End Namespace
