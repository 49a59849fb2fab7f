''' <summary>
''' Confirmation dialog shown before recording that tells the user the configured stop and pause
''' hotkeys and, for unregistered copies, shows a trial-limitation box. The load handler chooses the
''' window height and which labels are visible from the registration state and the hotkey setting,
''' then fills the texts from Lang and Config. The OK button saves the "don't show again" choice
''' into Config and closes the dialog.
''' </summary>
Public Class frmRecordingTips
    
    Private Sub frmRecordingTips_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.Text = Lang.commConfirmation
            Me.Icon = My.Resources.logo
            Commform1.Title = Me.Text 

            ' The reduced size is 52 pixels shorter and is used only when GroupBoxUnreg is hidden.
            Dim sizeUnreg_reduced As New Size(482, 176)
            Dim sizeUnreg_origin As New Size(482, 228)

            If Reg.Registered Then
                Me.Size = sizeUnreg_reduced
                lblTrialVersion.Visible = False
                lblStop.Visible = True
                lblPause.Visible = True
                GroupBoxUnreg.Visible = False
            Else
                Me.Size = sizeUnreg_origin
                GroupBoxUnreg.Visible = True
                lblLimitation.Text = Lang.trialLimitation3
                GroupBoxUnreg.Text = Lang.trialLimitedOfTrialVersion
                
                ' A trial copy shows the hotkey labels only when hotkeys are enabled; otherwise
                ' the trial title label appears in their place.
                If Config.HotkeyEnable Then
                    lblTrialVersion.Visible = False
                    lblStop.Visible = True
                    lblPause.Visible = True
                Else
                    lblTrialVersion.Visible = True
                    lblStop.Visible = False
                    lblPause.Visible = False
                End If

            End If

            cbShowAgain.Text = Lang.commDontShowAgain

            cbShowAgain.ForeColor = Config.ColorDontShowThisAgain

            btnOK.Title = Lang.btnOK
            ' The placeholders in the language strings are replaced with the configured hotkey
            ' names, so the text follows keys the user has changed.
            lblStop.Text = Lang.recordTipsHotkey_Stop.Replace("[#F7#]", Config.HotkeyStop)
            lblPause.Text = Lang.recordTipsHotkey_Pause.Replace("[#F10#]", Config.HotkeyPause)

            lblTrialVersion.Text = Lang.trialTitle

            Beep()
        Catch ex As Exception
            log(ex.ToString, True)
        End Try
    End Sub

    Private Sub btnOK_MyClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.MyClick
        Try
            ' The setting is the inverse of the checkbox, so ticking it stores False.
            Config.Recording_ShowHotkeyTips = Not cbShowAgain.Checked
            Me.Close()
        Catch ex As Exception
            log(ex.ToString, True)
        End Try
    End Sub
End Class
