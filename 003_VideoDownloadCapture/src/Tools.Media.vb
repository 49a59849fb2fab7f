''' <summary>
''' Tools members that read media files through MediaInfo: the media-file check and the file-information
''' dialog.
''' </summary>
Partial Module Tools

    Public Function CheckMediaFileType(ByVal mif As MediaInfoWrapper.MediaInfo) As VDC.Mplayer.MediaFileType
        If mif.VideoCount > 0 AndAlso mif.AudioCount > 0 Then Return VDC.Mplayer.MediaFileType.BothVideoAndAudio
        If mif.VideoCount > 0 Then Return VDC.Mplayer.MediaFileType.VideoOnly
        If mif.AudioCount > 0 Then Return VDC.Mplayer.MediaFileType.AudioOnly
        Return VDC.Mplayer.MediaFileType.Invalid
    End Function

    Public Sub ShowFileInformation(ByVal fullName As String)
        Using dlg As New frmFileInfomation(fullName)
            dlg.ShowDialog(frmMain)
        End Using
    End Sub

End Module
