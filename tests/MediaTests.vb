Imports VideoDownloadCapture

''' <summary>iTunes transfer, file information and playing a file, on media files that ffmpeg makes.</summary>
Public Class MediaTests

    Private Const Flags As Reflection.BindingFlags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
    Private Shared ReadOnly Folder As String = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName())).FullName

    ''' <summary>A 10-second file made by ffmpeg from a test picture and/or a tone.</summary>
    Private Shared Function Media(name As String, args As String) As String
        Dim file = IO.Path.Combine(Folder, name)
        If Not IO.File.Exists(file) Then
            Dim p = Process.Start(New ProcessStartInfo("ffmpeg", "-v error -y -f lavfi -i testsrc=size=320x240:rate=25:duration=10 -f lavfi -i sine=d=10 " & args & " """ & file & """") With {.UseShellExecute = False})
            p.WaitForExit()
        End If
        Return file
    End Function

    Private Shared Function Mp4() As String
        Return Media("clip.mp4", "-c:v libx264 -pix_fmt yuv420p -c:a aac")
    End Function

    Private Shared Sub WaitFor(condition As Func(Of Boolean), seconds As Integer)
        Dim until = Date.Now.AddSeconds(seconds)
        While Not condition() AndAlso Date.Now < until
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        End While
    End Sub

    ''' <summary>What the X server shows in a control's window.</summary>
    Private Shared Function Grab(c As Control) As Byte()
        Dim p = Process.Start(New ProcessStartInfo("import", "-window " & c.Handle.ToString() & " png:-") With {.UseShellExecute = False, .RedirectStandardOutput = True})
        Dim png As New IO.MemoryStream()
        p.StandardOutput.BaseStream.CopyTo(png)
        p.WaitForExit()
        Return png.ToArray()
    End Function

    Private Shared Function Field(o As Object, name As String) As Object
        Return o.GetType().GetField(name, Flags).GetValue(o)
    End Function

    <Fact>
    Public Sub ITunes_StartAfterTheTrialReminder_ConvertsTheWmvAddsBothAndRefreshesCounts()
        Dim wmv = Media("talk.wmv", "-c:v wmv2 -c:a wmav2")
        Config.ConvertPath = IO.Directory.CreateDirectory(IO.Path.Combine(Folder, "Convert")).FullName
        Reg.Init()
        Dim before = New iTunesLib.iTunesAppClass().LibraryPlaylist.Tracks.Count
        Dim frm As New frmiTunes()
        frm.Show()
        frm.AddFiles(Mp4())
        ' Named as a download's FullName is made, which ffmpeg is handed as it is.
        Dim drop As New DataObject(DataFormats.FileDrop, New String() {Tools.CheckFolderPath(Folder) & "talk.wmv"})
        frm.GetType().GetMethod("ListView_Convert_DragDrop", Flags).Invoke(frm, {frm, New DragEventArgs(drop, 0, 0, 0, DragDropEffects.Link, DragDropEffects.Link)})
        Dim reminders = 0
        Dim clicker As New Timer With {.Interval = 200}
        AddHandler clicker.Tick, Sub()
                                     For Each r In Application.OpenForms.OfType(Of frmReminder_Trial)().ToArray()
                                         If r.btnEvaluate.Enabled Then reminders += 1 : r.DialogResult = DialogResult.OK
                                     Next
                                 End Sub
        clicker.Start()
        frm.StartConverting()
        clicker.Stop()
        Dim items = frm.ListviewConvert.Items.Cast(Of ctl_itunes_item)().ToArray()
        WaitFor(Function() Not CBool(Field(frm, "isConverting")) AndAlso items.All(Function(i) i.Status = iTunesStatus.Complete OrElse i.Status = iTunesStatus.Error), 60)

        Assert.Equal(1, reminders)
        Assert.Equal({iTunesStatus.Complete, iTunesStatus.Complete}, items.Select(Function(i) i.Status).ToArray())
        Assert.Equal(Mp4(), items(0).OutputFullName)
        Assert.Equal(IO.Path.Combine(Config.ConvertPath, "talk.mp4"), items(1).OutputFullName)
        Dim converted As New MediaInfoWrapper.MediaInfo(items(1).OutputFullName)
        Assert.Equal({"MPEG-4", "AVC", "AAC"}, {converted.General(0).Format, converted.Video(0).Format, converted.Audio(0).Format})
        Assert.EndsWith(":  " & (before + 2), frm.lblTrackCounts.Text)
        frm.Close()
        VideoDownloadCapture.My.MyProject.Forms.frmMain = Nothing  ' closing activated the main window
    End Sub

    <Fact>
    Public Sub FileInformation_ShowsGeneralThenVideoThenAudio()
        Dim text = New frmFileInfomation(Mp4()).RichTextBox1.Text.Replace(vbCr, "")
        Dim general = text.IndexOf("General" & vbLf), video = text.IndexOf("Video" & vbLf), audio = text.IndexOf("Audio" & vbLf)
        Assert.True(general = 0 AndAlso general < video AndAlso video < audio, text)
        Assert.Contains("MPEG-4", text)
    End Sub

    <Fact>
    Public Sub CheckMediaFileType_FollowsTheStreamsInTheFile()
        Dim text = IO.Path.Combine(Folder, "notes.txt")
        IO.File.WriteAllText(text, "not a media file")
        Assert.Equal(VDC.Mplayer.MediaFileType.BothVideoAndAudio, Tools.CheckMediaFileType(New MediaInfoWrapper.MediaInfo(Mp4())))
        Assert.Equal(VDC.Mplayer.MediaFileType.VideoOnly, Tools.CheckMediaFileType(New MediaInfoWrapper.MediaInfo(Media("silent.mp4", "-an -c:v libx264"))))
        Assert.Equal(VDC.Mplayer.MediaFileType.AudioOnly, Tools.CheckMediaFileType(New MediaInfoWrapper.MediaInfo(Media("tone.mp3", "-vn"))))
        Assert.Equal(VDC.Mplayer.MediaFileType.Invalid, Tools.CheckMediaFileType(New MediaInfoWrapper.MediaInfo(text)))
    End Sub

    <Fact>
    Public Sub Player_PlaysInItsWindow_PauseHoldsThePicture()
        Config.UserAppDataPath = Folder
        Dim frm As New frmPlayer()
        frm.Init(Mp4())
        frm.Show()
        frm.BringToFront()
        Dim player = DirectCast(Field(frm, "player"), VDC.Mplayer)
        WaitFor(Function() player.LogOutputData.ToString().Contains("VO:"), 20)
        Assert.Contains("-wid " & frm.panelVideo.Handle.ToString() & " ", player.LogOutputData.ToString())
        Assert.Contains("VO: [gl]", player.LogOutputData.ToString())

        frm.GetType().GetMethod("btnPause_MyClick", Flags).Invoke(frm, {frm, EventArgs.Empty})
        Assert.Equal(VDC.Mplayer.MediaStatus.Paused, player.PlayStatus)
        Assert.Equal(Language.Lang.btnPlay, frm.btnPause.Title)
        Threading.Thread.Sleep(300)
        Dim first = Grab(frm.panelVideo)
        Dim picture As New Bitmap(New IO.MemoryStream(first))
        Assert.NotEqual(Color.Black.ToArgb(), picture.GetPixel(picture.Width \ 2, picture.Height \ 2).ToArgb())
        Threading.Thread.Sleep(500)
        Assert.Equal(first, Grab(frm.panelVideo))

        frm.tbSeek.Value = frm.tbSeek.Maximum \ 2
        frm.GetType().GetMethod("tbSeek_Scroll", Flags).Invoke(frm, {frm, EventArgs.Empty})
        Assert.Equal(VDC.Mplayer.MediaStatus.Playing, player.PlayStatus)
        Threading.Thread.Sleep(500)
        Assert.NotEqual(first, Grab(frm.panelVideo))
        frm.Close()
        Assert.True(player.HasExited)
    End Sub

    <Fact>
    Public Sub Mplayer_Arguments_CropAudioSubtitleAndWindowRules()
        Dim mp As New VDC.Mplayer(New IntPtr(4242))
        Dim crop As New VDC.CropInfo With {.Enabled = True, .OriginalWidth = 640, .OriginalHeight = 480, .Top = 60, .Bottom = 60}
        Dim subtitle As New VDC.SubtitleInfo With {.FontPath = "C:\Fonts\arial.ttf", .Encoding = "1252"}
        mp.CreatMplayerArguments(New MediaInfoWrapper.MediaInfo(Mp4()), New VDC.EffectInfo, subtitle, New VDC.AudioInfo With {.UseAudioID = True, .Count = 1, .AudioID = 2}, crop, True, 50)
        Dim args = CStr(Field(mp, "player_arguments"))
        Assert.Contains("-vo gl:nomanyfmts -ao dsound -volume 50 -wid 4242 """ & Mp4() & """", args)
        Assert.Contains(" -vf crop=640:360:0:60 ", args)
        Assert.Contains("-font ""C:/Fonts/arial.ttf"" -subcp cp1252 ", args)
        Assert.DoesNotContain("-aid", args)

        mp.CreatMplayerArguments(New MediaInfoWrapper.MediaInfo(Mp4()), New VDC.EffectInfo, subtitle, New VDC.AudioInfo With {.UseAudioID = True, .Count = 2, .AudioID = 2}, crop, False)
        args = CStr(Field(mp, "player_arguments"))
        Assert.EndsWith(" -aid 2", args)
        Assert.DoesNotContain("crop=", args)
        mp.CreatMplayerArguments(New MediaInfoWrapper.MediaInfo(Mp4()), New VDC.EffectInfo, subtitle, New VDC.AudioInfo With {.Enable = False}, crop)
        Assert.EndsWith(" -nosound ", CStr(Field(mp, "player_arguments")))
    End Sub

    <Fact>
    Public Sub Mplayer_SlaveCommands_AndTheStatusTheyLeave()
        Dim mp As New VDC.Mplayer(IntPtr.Zero)
        mp.Pause()  ' no player yet: dropped
        Dim cat = Process.Start(New ProcessStartInfo("cat") With {.UseShellExecute = False, .RedirectStandardInput = True, .RedirectStandardOutput = True})
        mp.GetType().GetField("p", Flags).SetValue(mp, cat)
        mp.PlayStatus = VDC.Mplayer.MediaStatus.Playing
        mp.Pause()
        Assert.Equal(VDC.Mplayer.MediaStatus.Paused, mp.PlayStatus)
        mp.SetSeek(30, 120)
        Assert.Equal(VDC.Mplayer.MediaStatus.Playing, mp.PlayStatus)
        mp.SetMute()
        Assert.True(mp.isMute)
        mp.SetVolume(40)
        Assert.False(mp.isMute)
        cat.StandardInput.Close()
        Assert.Equal({"pause ", "seek 25 1", "mute 1", "volume 40 1"}, cat.StandardOutput.ReadToEnd().Split({vbLf}, StringSplitOptions.RemoveEmptyEntries))
        cat.WaitForExit()
        Dim ended = Process.Start(New ProcessStartInfo("true") With {.UseShellExecute = False, .RedirectStandardInput = True})
        ended.WaitForExit()
        mp.GetType().GetField("p", Flags).SetValue(mp, ended)
        mp.Quit()  ' the player has ended by itself (its clip is over): dropped
    End Sub

End Class
