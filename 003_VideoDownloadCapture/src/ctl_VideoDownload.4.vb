Imports System.IO
Imports System.Threading
Imports GarvoVia
Imports BarLib

Partial Public Class ctl_VideoDownload
    Inherits System.Windows.Forms.UserControl

#Region "Events"
    Public Delegate Sub Add2ConvertEventHandler(ByVal fullName As String())
    Private Delegate Sub delegateDoSomething(ByVal ActionType As String, ByVal Args As Object)
#End Region 'Events

#Region "&Variables"

#End Region 'Variables

#Region "Methods"

#Region "Control Delete"
    Private Sub menuDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuDelete.Click
        Try
            ' The file-name placeholder is removed because one prompt covers every selected task.
            Dim cmsg As String = Lang.commDeleteFileFromDisk.Replace("'[#FileName#]'", "").Replace("  ", " ").Trim()
            If Tools.MsgBox.Show(cmsg, MsgboxType.Query, False) = DialogResult.Yes Then
                With lvDownload
                    .BeginUpdate()
                    ' Walks backwards because each pass removes SelectedItems(i), which would
                    ' shift the indices still to be visited.
                    For i As Integer = .SelectedItems.Count - 1 To 0 Step -1
                        Dim item As ctl_download_item = DirectCast(.SelectedItems(i), ctl_download_item)
                        ' Unfinished tasks are stopped before their files are deleted; completed
                        ' ones are left as they are.
                        If item.Status <> DownloadStatus.Complete Then
                            item.StopDownload(True)
                        End If

                        ' Paths are read once here, before any deletion or removal of the item.
                        Dim FullName As String = item.FullName, TempName As String = item.TempName

                        If FullName <> "" Then
                            ' Each delete has its own Try, so a locked or missing final file does
                            ' not stop the temp file from being deleted.
                            Try
                                If System.IO.File.Exists(FullName) Then
                                    System.IO.File.Delete(FullName)
                                End If
                            Catch ex As Exception
                            End Try
                        End If

                        If TempName <> "" Then
                            Try
                                If System.IO.File.Exists(TempName) Then
                                    System.IO.File.Delete(TempName)
                                End If
                            Catch ex As Exception
                            End Try
                        End If


                        ' Segment file paths are the values of both maps; either map may be
                        ' Nothing.
                        If item.SegmentDownloadedCompletedSegs IsNot Nothing OrElse item.SegmentDownloadedUnCompletedSegs IsNot Nothing Then
                            Dim segs As New ArrayList

                            If item.SegmentDownloadedCompletedSegs IsNot Nothing Then
                                For Each de As DictionaryEntry In item.SegmentDownloadedCompletedSegs
                                    segs.Add(de.Value)
                                Next
                            End If

                            If item.SegmentDownloadedUnCompletedSegs IsNot Nothing Then
                                For Each de As DictionaryEntry In item.SegmentDownloadedUnCompletedSegs
                                    segs.Add(de.Value)
                                Next
                            End If

                            Try
                                For Each seg As String In segs
                                    System.IO.File.Delete(seg)
                                Next
                            Catch ee As Exception
                            End Try
                        End If


                        ' Keeps urlsMap in step with the list, so the removed task's URL is no
                        ' longer recorded.
                        If urlsMap IsNot Nothing Then
                            If urlsMap.ContainsKey(item.URL) Then
                                urlsMap.Remove(item.URL)
                            End If
                        End If

                        .SelectedItems(i).Remove()
                    Next

                    .EndUpdate()

                    ' An emptied list puts the example link back in the URL box.
                    If .Items.Count = 0 Then
                        Me.txtUrl.Text = App.WebExample
                    End If
                End With
            End If
        Catch ex As Exception
        End Try
    End Sub


#End Region 'Control Delete

#Region "Custom Download Format"
    Private Sub btnDownloadFormartSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDownloadFormartSelect.Click

        ' Any floating tip is closed and cleared before the modal dialog opens.
        If frmMain.formFloatTips IsNot Nothing Then
            frmMain.formFloatTips.Close()
            frmMain.formFloatTips = Nothing
        End If

        Dim frm As New frmDownloadFormat(VideoFormatWebsites.YouTube)

        frm.ShowDialog()
    End Sub
    Private Sub btnDownloadFormartSelect_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDownloadFormartSelect.MouseEnter
        btnDownloadFormartSelect.Image = My.Resources.settings2
    End Sub
    Private Sub btnDownloadFormartSelect_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDownloadFormartSelect.MouseLeave
        btnDownloadFormartSelect.Image = My.Resources.settings
    End Sub
    ''' <summary>
    ''' Shows the tip only when the format is not yet confirmed and tips are enabled.
    ''' </summary>
    Private Sub ShowHowToEnableTips()
        If Config.VideoFormatConfirm Then
            Return
        End If

        If Config.VideoFormatShowEnableTips = False Then
            Return
        End If

        Dim point As Point = Me.buttonSelectDownloadVideoFormatPoint

        Dim tips As New frmFloatTips
        frmMain.formFloatTips = tips
        With tips
            ' Right-aligns the tip to the button point plus 28: with X=500 and width 200,
            ' Left=328.
            .Left = point.X - .Width + 28
            .Top = point.Y + 8
            .Owner = frmMain
            .Show()
        End With

    End Sub

#End Region 'Custom Download Format

#Region "Download Task - Auto Save"
    Private Sub timerAutoSaveDownloadTask_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timerAutoSaveDownloadTask.Tick
        Try
            With lvDownload
                ' Nothing is saved while the list is empty.
                If .Items.Count > 0 Then
                    SaveDownloadTask(True)
                End If
            End With
        Catch ex As Exception
        End Try
    End Sub

    Private Sub onItemDownloadStatusChanged(ByVal sender As ctl_download_item, ByVal status As DownloadStatus)
        ' Each task triggers one immediate save, on its first Downloading status; later saves come
        ' from the timer it starts.
        If Not sender.AutoSavedDownloadTask Then
            If status = DownloadStatus.Downloading Then
                SaveDownloadTask(True)
                sender.AutoSavedDownloadTask = True

                If timerAutoSaveDownloadTask.Enabled = False Then
                    timerAutoSaveDownloadTask.Start()
                End If
            End If
        End If

        ' Every status change rechecks the limit, so a task that leaves Requesting or Downloading
        ' frees a slot for a waiting one.
        If canStartDownloading() Then
            autoStartDownloading()
        End If
    End Sub

    ''' <summary>
    ''' Requesting and Downloading tasks both take a slot; with DownloadMaxCount 3 and three such
    ''' tasks, this returns False.
    ''' </summary>
    Private Function canStartDownloading() As Boolean
        Dim nDownloadingCount As Integer = 0

        For Each item As ctl_download_item In lvDownload.Items
            If item.Status = DownloadStatus.Requesting Or item.Status = DownloadStatus.Downloading Then
                nDownloadingCount += 1
            End If
        Next

        If nDownloadingCount >= Config.DownloadMaxCount Then '软件可以同时下载文件多少
            Return False
        End If

        Return True
    End Function

    Private Sub autoStartDownloading()
        For Each item As ctl_download_item In lvDownload.Items
            If item.Status = DownloadStatus.Waitting Then
                ' The limit is rechecked after each start, and the loop ends once it is reached.
                Invoke(DoSomething, New Object() {"item_start_downloading", item})
                If canStartDownloading() = False Then
                    Exit For
                End If
            End If
        Next
    End Sub
#End Region 'Download Task - Auto Save

#Region "复制URL"

    Public Sub CopyUrlFromClipboard()

        Try
            ' Clipboard access needs an STA thread; Join blocks the caller until it finishes.
            Dim th As New Thread(Sub()
                                     Dim txt As String = My.Computer.Clipboard.GetText().Trim()
                                     ' An empty or whitespace-only clipboard leaves the URL box
                                     ' unchanged.
                                     If txt <> "" Then
                                         Me.txtUrl.Text = txt
                                     End If
                                 End Sub)

            th.SetApartmentState(ApartmentState.STA)
            th.Start()
            th.Join()

        Catch ex As Exception

        End Try

    End Sub

    Private Sub btnPasteUrl_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPasteUrl.Click
        CopyUrlFromClipboard()
    End Sub

    Private Sub btnPasteUrl_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPasteUrl.MouseEnter
        btnPasteUrl.Image = My.Resources.paste
    End Sub

    Private Sub btnPasteUrl_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPasteUrl.MouseLeave
        btnPasteUrl.Image = My.Resources.paste1
    End Sub

    Private Sub btnAddBatchURLs_MyClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddBatchURLs.MyClick
        addBatchUrls()
    End Sub

#End Region '复制URL

#End Region  'Methods

End Class ' ctl_VideoDownload
