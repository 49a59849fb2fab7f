' Stand-in for the .NET wrapper around the MediaInfo library (MediaInfoWrapper.MediaInfo). It hands on to
' Debian's libmediainfo (libmediainfo.so.0, the UTF-8 MediaInfoA_* entry points, with the "Legacy" option
' so that Codec and PlayTime still answer). Only the members Video Download Capture reads: the stream
' counts, and per stream its text report (Inform) and a few fields, all read when the file is opened.
Imports System.Runtime.InteropServices
Imports System.Text

Namespace MediaInfoWrapper

    Public Class MediaInfo

        Private Const LibName As String = "libmediainfo.so.0"
        <DllImport(LibName)> Private Shared Function MediaInfoA_New() As IntPtr
        End Function
        <DllImport(LibName)> Private Shared Sub MediaInfoA_Delete(handle As IntPtr)
        End Sub
        <DllImport(LibName)> Private Shared Function MediaInfoA_Open(handle As IntPtr, fileName As Byte()) As IntPtr
        End Function
        <DllImport(LibName)> Private Shared Sub MediaInfoA_Close(handle As IntPtr)
        End Sub
        <DllImport(LibName)> Private Shared Function MediaInfoA_Option(handle As IntPtr, opt As Byte(), value As Byte()) As IntPtr
        End Function
        <DllImport(LibName)> Private Shared Function MediaInfoA_Inform(handle As IntPtr, reserved As IntPtr) As IntPtr
        End Function
        <DllImport(LibName)> Private Shared Function MediaInfoA_Get(handle As IntPtr, kind As IntPtr, number As IntPtr, parameter As Byte(), infoKind As IntPtr, searchKind As IntPtr) As IntPtr
        End Function
        <DllImport(LibName)> Private Shared Function MediaInfoA_Count_Get(handle As IntPtr, kind As IntPtr, number As IntPtr) As IntPtr
        End Function

        ' Stream kinds as libmediainfo numbers them, and the heading of each kind in its report.
        Private Shared ReadOnly Kinds As String() = {"General", "Video", "Audio", "Text"}
        Private ReadOnly _streams As New List(Of List(Of StreamInfo))

        Public Sub New(fileName As String)
            Dim h As IntPtr = MediaInfoA_New()
            Try
                MediaInfoA_Option(h, Utf8("CharSet"), Utf8("UTF-8"))
                MediaInfoA_Option(h, Utf8("Legacy"), Utf8("1"))
                ' The library sees no MONO_IOMAP: a path written with backslashes is given with slashes here.
                If IO.Path.DirectorySeparatorChar = "/"c Then fileName = fileName.Replace("\"c, "/"c)
                Dim opened As Boolean = MediaInfoA_Open(h, Utf8(fileName)) <> IntPtr.Zero
                ' The report holds one section per stream, separated by blank lines, each headed by its kind.
                Dim sections As String() = If(opened, FromUtf8(MediaInfoA_Inform(h, IntPtr.Zero)), "").Replace(vbCrLf, vbLf).Split(New String() {vbLf & vbLf}, StringSplitOptions.RemoveEmptyEntries)
                For kind As Integer = 0 To Kinds.Length - 1
                    Dim list As New List(Of StreamInfo)
                    Dim count As Integer = If(opened, MediaInfoA_Count_Get(h, New IntPtr(kind), New IntPtr(-1)).ToInt32(), 0)
                    Dim ownSections As String() = Array.FindAll(sections, Function(s) s.Trim(vbLf(0)).StartsWith(Kinds(kind)))
                    For i As Integer = 0 To count - 1
                        Dim kindNumber As Integer = kind, streamNumber As Integer = i
                        Dim field As Func(Of String, String) = Function(p) FromUtf8(MediaInfoA_Get(h, New IntPtr(kindNumber), New IntPtr(streamNumber), Utf8(p), New IntPtr(1), New IntPtr(0)))
                        list.Add(New StreamInfo(field, If(i < ownSections.Length, ownSections(i).Trim(vbLf(0)).Replace(vbLf, vbCrLf), "")))
                    Next
                    _streams.Add(list)
                Next
                MediaInfoA_Close(h)
            Finally
                MediaInfoA_Delete(h)
            End Try
        End Sub

        Private Shared Function Utf8(s As String) As Byte()
            Return Encoding.UTF8.GetBytes(s & ChrW(0))
        End Function

        Private Shared Function FromUtf8(p As IntPtr) As String
            If p = IntPtr.Zero Then Return ""
            Dim n As Integer = 0
            While Marshal.ReadByte(p, n) <> 0
                n += 1
            End While
            Dim bytes(n - 1) As Byte
            Marshal.Copy(p, bytes, 0, n)
            Return Encoding.UTF8.GetString(bytes)
        End Function

        Public ReadOnly Property GeneralCount As Integer
            Get
                Return _streams(0).Count
            End Get
        End Property
        Public ReadOnly Property VideoCount As Integer
            Get
                Return _streams(1).Count
            End Get
        End Property
        Public ReadOnly Property AudioCount As Integer
            Get
                Return _streams(2).Count
            End Get
        End Property
        Public ReadOnly Property TextCount As Integer
            Get
                Return _streams(3).Count
            End Get
        End Property

        Public ReadOnly Property General(index As Integer) As StreamInfo
            Get
                Return _streams(0)(index)
            End Get
        End Property
        Public ReadOnly Property Video(index As Integer) As StreamInfo
            Get
                Return _streams(1)(index)
            End Get
        End Property
        Public ReadOnly Property Audio(index As Integer) As StreamInfo
            Get
                Return _streams(2)(index)
            End Get
        End Property
        Public ReadOnly Property Text(index As Integer) As StreamInfo
            Get
                Return _streams(3)(index)
            End Get
        End Property

    End Class

    ' One stream of a file: its section of the report and the fields the program reads, as libmediainfo
    ' gives them (text; PlayTime in milliseconds, FileSize in bytes).
    Public Class StreamInfo
        Public ReadOnly Property Inform As String
        Public ReadOnly Property CompleteName As String
        Public ReadOnly Property FileSize As String
        Public ReadOnly Property Format As String
        Public ReadOnly Property Codec As String
        Public ReadOnly Property PlayTime As String
        Public ReadOnly Property PlayTimeString As String
        Public ReadOnly Property BitRateString As String
        Public ReadOnly Property Width As String
        Public ReadOnly Property Height As String
        Public ReadOnly Property SamplingRateString As String

        Friend Sub New(field As Func(Of String, String), inform As String)
            Me.Inform = inform
            CompleteName = field("CompleteName")
            FileSize = field("FileSize")
            Format = field("Format")
            Codec = field("Codec")
            PlayTime = field("PlayTime")
            PlayTimeString = field("PlayTime/String")
            BitRateString = field("BitRate/String")
            Width = field("Width")
            Height = field("Height")
            SamplingRateString = field("SamplingRate/String")
        End Sub
    End Class

End Namespace
