' Converts an item's video by running an external encoder process and can hand files to iTunes.
' Converter builds the encoder arguments, runs the process synchronously at below-normal priority
' and parses its error-stream lines to set the item's Status and progress. StartConverting blocks
' until the process exits, so StopConverting has to be called from another thread. TransferiTunes
' keeps shared iTunes objects that IsiTunesAvailable creates and the other two methods use.
Imports System.Runtime.InteropServices
Imports ITDETECTORLib
Imports iTunesLib
Public Class iTunes
    Public Class Converter
        Dim InputFullName As String = ""
        Dim OutputFullName As String = ""
        Dim Item As ctl_itunes_item = Nothing
        Dim ffmpegProcess As Process = Nothing
        Dim err_content() As String = {"Error while opening encoder for"}

        Public Sub New(ByVal itunes_item As ctl_itunes_item)
            InputFullName = itunes_item.InputFullName
            Item = itunes_item
        End Sub

        Public Sub StartConverting()
            ffmpegProcess = New Process
            With ffmpegProcess
                Dim DurationTrimString As String = ""
                If Reg.Registered = False Then
                    ' When Reg.Registered is False, the output starts at 0 and lasts DurationTrim.
                    DurationTrimString = " -ss 0 -t " & Item.DurationTrim & " "
                End If
                Dim ff_argstr As String = String.Format(" -i  ""{0}"" {1} -vcodec libx264 -acodec libvo_aacenc -ac 2 -y ""{2}""", Item.InputFullName, DurationTrimString, Item.OutputFullName)
                With .StartInfo
                    .FileName = Application.StartupPath & "\ZenvitorAC.dll"
                    .UseShellExecute = False
                    .RedirectStandardError = True
                    .RedirectStandardOutput = True
                    .CreateNoWindow = True
                    .Arguments = ff_argstr
                End With
                With ffmpegProcess
                    ' Progress and status lines are read from the error stream. The handler runs
                    ' on a thread-pool thread, so Status and the progress bar are changed from
                    ' that thread.
                    AddHandler .ErrorDataReceived, AddressOf OutputDataHandler
                    .Start()
                    ' Priority can be set only after Start, once the process exists.
                    .PriorityClass = ProcessPriorityClass.BelowNormal
                    .BeginErrorReadLine()
                    .WaitForExit()
                    .Close()
                    ' Clearing the field tells StopConverting that no process is running any more.
                    ffmpegProcess = Nothing
                End With
            End With
        End Sub

        Private Sub OutputDataHandler(ByVal sendingProcess As Object, ByVal outLine As DataReceivedEventArgs)
            Try
                If String.IsNullOrEmpty(outLine.Data) = False Then
                    Dim msg As String = outLine.Data.ToString
                    ' A line carrying a time= stamp marks the item as Converting and updates the
                    ' bar. Otherwise the line is checked for the completion summary and for the
                    ' known error prefixes.
                    Dim CurProgress As String = regGet(msg, "time=[\d\:\.]+").Replace("time=", "").Trim
                    If CurProgress <> "" Then
                        Item.Status = iTunesStatus.Converting
                        ShowProgress(CurProgress)
                    Else
                        Dim ffmpegOK As String = regGet(msg, "video.*audio.*global.*overhead") '进度为 100
                        If ffmpegOK <> "" Then
                            Item.Status = iTunesStatus.Complete
                        End If
                        For Each err As String In err_content
                            If msg.StartsWith(err) Then
                                Item.Status = iTunesStatus.Error
                            End If
                        Next
                    End If
                End If
            Catch ex As Exception
                log(ex.Message, True)
            End Try
        End Sub

        Private Sub ShowProgress(ByVal time As String)
            ''更新进度条
            Try
                If time <> "" Then
                    Dim FileCurTime As Integer = FormatTimeFromHHMMSSToSeconds(time)
                    ' The percentage is the converted time over DurationTrim: 45 against 90 gives
                    ' 50. Any exception here, including one from setting the bar, sets the item to
                    ' Error.
                    Dim pxProgress As Double = FileCurTime / Item.DurationTrim * 100
                    Item.ProgressBar.Value = pxProgress
                End If

            Catch ex As Exception
                log(ex.Message, True)
                Item.Status = iTunesStatus.Error
            End Try
        End Sub

        Sub StopConverting()
            ' A local copy is used because StartConverting may clear the field at any moment.
            Dim proc As Process = ffmpegProcess
            If proc IsNot Nothing Then
                Try
                    If proc.HasExited = False Then
                        proc.Kill()
                        Item.Status = iTunesStatus.Waitting
                    End If
                Catch ex As InvalidOperationException
                    ' The conversion ended and the process was closed meanwhile; nothing to stop.
                End Try

            End If
        End Sub
    End Class

    Public Class TransferiTunes
        Public Shared Property iDetect As iTunesDetector = Nothing
        Public Shared Property iTunesApp As iTunesApp = Nothing

        Public Shared Function IsiTunesAvailable() As Boolean
            Try
                iDetect = New iTunesDetector()
                ' Any failure while detecting iTunes or creating its application object makes this
                ' return False.
                If iDetect.IsiTunesAvailable Then
                    iTunesApp = New iTunesAppClass
                    Return True
                Else
                    Return False
                End If
            Catch
                Return False
            End Try
        End Function

        Public Shared Function AddFileToLibraryPlaylist(ByVal fileName) As Boolean
            Try
                If iTunesApp IsNot Nothing Then
                    iTunesApp.LibraryPlaylist.AddFile(fileName)
                End If
                ' Returns True even when iTunesApp is Nothing and no file was added.
                Return True
            Catch
                Return False
            End Try
        End Function

        Public Shared Function QuickiTunes() As Boolean
            ' Throws if iTunesApp was never created. The function never sets its result, so it
            ' returns False.
            iTunesApp.Quit()
        End Function

    End Class
End Class
