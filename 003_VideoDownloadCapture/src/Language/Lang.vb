''' <summary>
''' The program's texts (English). Tokens such as [#AppName#] are replaced by the callers. The Layout and
''' Align helpers place controls after their texts changed length; onLanguageChanged is raised when the
''' texts change.
''' </summary>
Namespace Language
    Public Class Lang

        Public Shared Event onLanguageChanged()

        Public Shared Sub RaiseLanguageChanged()
            RaiseEvent onLanguageChanged()
        End Sub

        Private Const Gap As Integer = 6

        ''' <summary>Places each control just right of the one before it, from the first.</summary>
        Public Shared Sub Layout(c1 As Control, c2 As Control, Optional c3 As Control = Nothing, Optional c4 As Control = Nothing, Optional c5 As Control = Nothing, Optional c6 As Control = Nothing)
            Dim prev = c1
            For Each c In {c2, c3, c4, c5, c6}
                If c Is Nothing Then Continue For
                c.Left = prev.Right + Gap
                prev = c
            Next
        End Sub

        ''' <summary>Gives the controls the Left edge of the first.</summary>
        Public Shared Sub Align2Left(c1 As Control, c2 As Control, Optional c3 As Control = Nothing, Optional c4 As Control = Nothing)
            For Each c In {c2, c3, c4}
                If c IsNot Nothing Then c.Left = c1.Left
            Next
        End Sub

        ''' <summary>
        ''' Places c1 at the right edge of the reference (inside it when it is their parent, else at its
        ''' Right) and each next control to the left of the one before.
        ''' </summary>
        Public Shared Sub Align2Right(reference As Control, c1 As Control, Optional c2 As Control = Nothing, Optional c3 As Control = Nothing, Optional c4 As Control = Nothing, Optional c5 As Control = Nothing)
            Dim right = If(c1.Parent Is reference, reference.ClientSize.Width - Gap * 2, reference.Right)
            For Each c In {c1, c2, c3, c4, c5}
                If c Is Nothing Then Continue For
                c.Left = right - c.Width
                right = c.Left - Gap
            Next
        End Sub

        Public Shared Property btnAdd As String = "Add"
        Public Shared Property btnAddToConvert As String = "Add to Convert"
        Public Shared Property btnAddToDownload As String = "Download"
        Public Shared Property btnAddToMobile As String = "Add to Mobile"
        Public Shared Property btnAddToiTunes As String = "Add to iTunes"
        Public Shared Property btnBuyNow As String = "Buy Now"
        Public Shared Property btnCancel As String = "Cancel"
        Public Shared Property btnChangeLicense As String = "Change license code"
        Public Shared Property btnClear As String = "Clear"
        Public Shared Property btnClose As String = "Close"
        Public Shared Property btnCopyToClipboard As String = "Copy to Clipboard"
        Public Shared Property btnEditTrackInfo As String = "Edit Track Info"
        Public Shared Property btnEvaluate As String = "Evaluate"
        Public Shared Property btnGo As String = "Go"
        Public Shared Property btnLater As String = "Later"
        Public Shared Property btnOK As String = "OK"
        Public Shared Property btnOpenFolder As String = "Open Folder"
        Public Shared Property btnPause As String = "Pause"
        Public Shared Property btnPlay As String = "Play"
        Public Shared Property btnRegister As String = "Register"
        Public Shared Property btnRemove As String = "Remove"
        Public Shared Property btnSave As String = "Save"
        Public Shared Property btnShutDown As String = "Shut Down"
        Public Shared Property btnStart As String = "Start"
        Public Shared Property btnStop As String = "Stop"
        Public Shared Property btnStopRecording As String = "Stop Recording"
        Public Shared Property btnVideoEdit As String = "Video Edit"

        Public Shared Property commAudio As String = "Audio"
        Public Shared Property commAudioEditor As String = "Audio Editor"
        Public Shared Property commClearComplete As String = "Clear Completed"
        Public Shared Property commConfirmation As String = "Confirmation"
        Public Shared Property commCopiedToClipboard As String = "Copied to the clipboard."
        Public Shared Property commDeleteFileFromDisk As String = "Are you sure you want to delete '[#FileName#]' from the disk?"
        Public Shared Property commDeleteFromDisk As String = "Delete from Disk"
        Public Shared Property commDontShowAgain As String = "Don't show this again"
        Public Shared Property commDuration As String = "Duration"
        Public Shared Property commElapsedTime As String = "Elapsed Time"
        Public Shared Property commExitConfirm As String = "Are you sure you want to exit [#AppName#]?"
        Public Shared Property commFileIncorrect As String = """[#FileName#]"" is not a valid media file."
        Public Shared Property commFileName As String = "File Name"
        Public Shared Property commFrom As String = "From"
        Public Shared Property commLearnMore As String = "learn more about it"
        Public Shared Property commLeftTime As String = "Left Time"
        Public Shared Property commLicenseType As String = "License Type"
        Public Shared Property commPasteURL As String = "Paste URL"
        Public Shared Property commProgress As String = "Progress"
        Public Shared Property commRegistered As String = "Registered"
        Public Shared Property commRename As String = "Rename"
        Public Shared Property commRenameError As String = "A file name can't contain any of the following characters:"
        Public Shared Property commSameNameError As String = "A file with the same name already exists."
        Public Shared Property commShareTextSoftware As String = "I'm using [#AppName#] to download and record online videos."
        Public Shared Property commShutdownTips As String = "The computer will shut down in [#10#] second(s)"
        Public Shared Property commSize As String = "Size"
        Public Shared Property commSpeed As String = "Speed"
        Public Shared Property commStatus As String = "Status"
        Public Shared Property commTechnicalSupport As String = "Technical support"
        Public Shared Property commUnregistered As String = "Unregistered"
        Public Shared Property commVideo As String = "Video"

        Public Shared Property downloadAdvancedRecorder As String = "Advanced Recorder"
        Public Shared Property downloadAdvancedRecorderDesc As String = "Record videos from sites that stream with RTMP by playing them in the built-in browser."
        Public Shared Property downloadAdvancedRecorderStep1 As String = "1. Enter the page URL of the video and click Go."
        Public Shared Property downloadAdvancedRecorderStep2 As String = "2. Play the video in the browser."
        Public Shared Property downloadAdvancedRecorderStep3 As String = "3. The video is added to the download list while it plays."
        Public Shared Property downloadAdvancedRecorderStep4 As String = "4. Play the video to the end to record all of it."
        Public Shared Property downloadAdvancedRecorderTitle As String = "How to use the Advanced Recorder"
        Public Shared Property downloadDisableRecorder As String = "Disable Video Detector"
        Public Shared Property downloadEnableRecorder As String = "Enable Video Detector"
        Public Shared Property downloadEnterKeywords As String = "Enter keywords"
        Public Shared Property downloadLog As String = "Show Log"
        Public Shared Property downloadFormat_dyHD1080p As String = "HD 1080p"
        Public Shared Property downloadFormat_dyHD720p As String = "HD 720p"
        Public Shared Property downloadFormat_dyHQ As String = "High Quality (480p)"
        Public Shared Property downloadFormat_dyLD As String = "Low Definition (240p)"
        Public Shared Property downloadFormat_dySD As String = "Standard Definition (380p)"
        Public Shared Property downloadFormat_yt3D As String = "3D"
        Public Shared Property downloadFormat_yt3GP As String = "3GP"
        Public Shared Property downloadFormat_yt4K As String = "4K"
        Public Shared Property downloadFormat_ytFLV As String = "FLV"
        Public Shared Property downloadFormat_ytHD As String = "HD"
        Public Shared Property downloadFormat_ytMP4 As String = "MP4"
        Public Shared Property downloadFormat_ytWebM As String = "WebM"

        Public Shared Property peAlreadyExist As String = "A preset with this name already exists."
        Public Shared Property peAudioCodec As String = "Audio Codec"
        Public Shared Property peBitrate As String = "Bitrate"
        Public Shared Property peChannels As String = "Channels"
        Public Shared Property peCreateDVDFolder As String = "Create DVD Folder"
        Public Shared Property peCreateDVDISO As String = "Create DVD ISO"
        Public Shared Property peDVDFolderHelp As String = "Writes a DVD folder (VIDEO_TS) that a DVD burner can write."
        Public Shared Property peDVDISOHelp As String = "Writes a DVD image (.iso) that a DVD burner can write."
        Public Shared Property peFrameRate As String = "Frame Rate"
        Public Shared Property peFrameSize As String = "Frame Size"
        Public Shared Property peHeight As String = "Height"
        Public Shared Property peSampleRate As String = "Sample Rate"
        Public Shared Property peTitle As String = "Preset Editor"
        Public Shared Property peVideoCodec As String = "Video Codec"
        Public Shared Property peWidth As String = "Width"

        Public Shared Property optHidePassword As String = "Hide password"
        Public Shared Property optLogin As String = "Login"
        Public Shared Property optPassword As String = "Password"
        Public Shared Property optShowPassword As String = "Show password"
        Public Shared Property optMouseAnimateMouseButtons As String = "Animate mouse buttons"
        Public Shared Property optMouseAnimateMouseClicks As String = "Animate mouse clicks"
        Public Shared Property optMouseAnimationDuration As String = "Animation duration (s)"
        Public Shared Property optMouseHotSpotColor As String = "Hot spot color"
        Public Shared Property optMouseHotSpotSize As String = "Hot spot size"
        Public Shared Property optMouseLeftClickColor As String = "Left click color"
        Public Shared Property optMouseRightClickColor As String = "Right click color"
        Public Shared Property optMouseShowHotSpot As String = "Show mouse hot spot"
        Public Shared Property optMouseTitle As String = "Mouse Cursor Settings"

        Public Shared Property regEmailAddress As String = "1. E-mail Address"
        Public Shared Property regInvalidEmail As String = "The e-mail address is invalid.[#NewLine#]Please enter the e-mail address you used to order."
        Public Shared Property regInvalidLicense As String = "Invalid registration code. Please check the e-mail address and code you entered for [#AppName#]."
        Public Shared Property regLicenseCode As String = "2. Registration Code"
        Public Shared Property regNote As String = "Note: E-mail address is case-sensitive."
        Public Shared Property regRegistredFor As String = "Registered to: [#email@email.com#]"
        Public Shared Property regThankYou As String = "Thank you for registration"
        Public Shared Property regTips As String = "Registration can enable you to use full function of the software and keep you informed about upgrades, new information of our products."

        Public Shared Property trialDaysLeft As String = "[#Number#] Days Left"
        Public Shared Property trialExpired As String = "Trial Expired"
        Public Shared Property trialExpiredDesc As String = "Your [#AppName#] has expired and you will no longer be able to use it."
        Public Shared Property trialLimitation2 As String = "Output video will be limited to 30% with trial version"
        Public Shared Property trialLimitation3 As String = "The trial version transfers only a third of each file (at most 60 seconds) to iTunes"
        Public Shared Property trialLimitation5 As String = "You can use the trial version for [#Number#] more days."
        Public Shared Property trialLimitedOfTrialVersion As String = "Limited of trial version"
        Public Shared Property trialTitle As String = "Trial Version Reminder"

        Public Shared Property Benefits As String = "Purchase now and get these benefits:"
        Public Shared Property Benefits1 As String = "1, You will not see any more reminders."
        Public Shared Property Benefits2 As String = "2, All trial version limitations will be removed."
        Public Shared Property Benefits3 As String = "3, Free updates within the same major version."
        Public Shared Property Benefits4 As String = "4, Free lifetime technical support by email."
        Public Shared Property Benefits5 As String = "5, 30-day money back guarantee."
        Public Shared Property convertGettingStarted As String = "Getting started"
        Public Shared Property convertGettingStarted1 As String = "1. Click [#Add#] to add the files to convert."
        Public Shared Property convertGettingStarted2 As String = "2. Click [#Video Edit#] to trim or crop a file if you like."
        Public Shared Property convertGettingStarted3 As String = "3. Choose the output format and the output folder."
        Public Shared Property convertGettingStarted4 As String = "4. Click [#Start#] to convert."
        Public Shared Property menuAddBatchUrls As String = "Add Batch URLs"
        Public Shared Property menuAddFiles As String = "Add Files"
        Public Shared Property menuFileInformation As String = "File Information"
        Public Shared Property menuHelp As String = "Help"
        Public Shared Property menuNewWebsite As String = "Suggest a New Website"
        Public Shared Property menuSelectAll As String = "Select All"
        Public Shared Property iTunesTitle As String = "Transfer to iTunes"
        Public Shared Property iTunesTracksCount As String = "Tracks"
        Public Shared Property iTunesTracksDuration As String = "Duration"
        Public Shared Property iTunesVersion As String = "iTunes Version"
        Public Shared Property recordTipsHotkey_Pause As String = "Press [#F10#] to pause or resume recording"
        Public Shared Property recordTipsHotkey_Stop As String = "Press [#F7#] to stop recording"
        Public Shared Property RTMPDesc As String = "Record streaming (RTMP) videos that the video detector can't catch"

        ' Download tab: the duplicate-URL refusal, the tip under the video-format button, the
        ' Pause / Remove questions (Config.DownloadStopConfirm / DownloadDeleteConfirm).
        Public Shared Property downloadUrlExists As String = "This URL is already in the download list."
        Public Shared Property downloadPauseConfirm As String = "Are you sure you want to pause the selected tasks?"
        Public Shared Property downloadRemoveConfirm As String = "Are you sure you want to remove the selected tasks from the list?"
        Public Shared Property downloadFormatTips As String = "The video quality will not be asked again. Click this button to choose it or to ask again."
        ' Options dialog (frmOptions)
        Public Shared Property optHotkeyConflict As String = "The same key is set for two hotkeys: [#Key#]"
        Public Shared Property optInvalidNumber As String = "Please enter a number: [#Value#]"
        Public Shared Property optBosskeyHelp As String = "The boss key minimizes the program window at once; press it again to bring the window back."

        ' Convert tab
        Public Shared Property convertStopConfirm As String = "Are you sure you want to stop converting?"
        Public Shared Property convertDeleteConfirm As String = "Are you sure you want to remove the selected files from the list?"
        Public Shared Property convertFinished As String = "Converting is complete."
        Public Shared Property convertTrim As String = "Trim"
        Public Shared Property convertMerge As String = "Merge into one file"
        Public Shared Property convertEditPreset As String = "Edit preset..."

    End Class
End Namespace
