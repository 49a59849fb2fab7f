''' <summary>
''' The Options entry of the main window's menu, and the hotkeys the Options dialog sets: they work while a window of
''' the program has the keyboard (read from Config at start and again when the dialog asks for it).
''' </summary>
Partial Class frmMain
    Implements IMessageFilter

    ''' <summary>Each hotkey (key with its modifiers) and what it does: Start, Stop, Pause or Boss.</summary>
    Private hotkeys As New Dictionary(Of Keys, String)

    ''' <summary>Raised for each hotkey: Start, Stop, Pause and Boss.</summary>
    Public Event HotkeyPressed(ByVal action As String)

    ''' <summary>Whether the boss key has hidden the window (Mono does not report an iconified window as Minimized).</summary>
    Private bossHidden As Boolean

    Private Sub menuOptions_Click(sender As Object, e As EventArgs) Handles menuOptions.Click
        Using frm As New frmOptions()
            frm.ShowDialog(Me)
            If frm.needRegisterHotkeys Then RegisterHotkeys()
        End Using
    End Sub

    Private Sub frmMain_ShownOptions(sender As Object, e As EventArgs) Handles Me.Shown
        frmOptions.SetAudioRepeaterArgs(Config.AudioRepeater_BufferMs, Config.AudioRepeater_Priority)
        RegisterHotkeys()
        Application.AddMessageFilter(Me)
    End Sub

    Public Sub RegisterHotkeys()
        hotkeys.Clear()
        If Not Config.HotkeyEnable Then Return
        For Each hotkey In {({"Start", Config.HotkeyStart}), ({"Stop", Config.HotkeyStop}), ({"Pause", Config.HotkeyPause}), ({"Boss", Config.HotkeyBoss})}
            Try
                If hotkey(1) <> "" Then hotkeys(frmOptions.ParseHotkey(hotkey(1))) = hotkey(0)
            Catch ex As Exception
                Tools.log("Hotkey " & hotkey(0) & "=" & hotkey(1) & ": " & ex.Message, True)
            End Try
        Next
    End Sub

    Private Function PreFilterMessage(ByRef m As Message) As Boolean Implements IMessageFilter.PreFilterMessage
        Const WM_KEYDOWN As Integer = &H100, WM_SYSKEYDOWN As Integer = &H104
        If m.Msg <> WM_KEYDOWN AndAlso m.Msg <> WM_SYSKEYDOWN Then Return False
        Dim action As String = Nothing
        If Not hotkeys.TryGetValue(CType(m.WParam.ToInt32() And &HFFFF, Keys) Or Control.ModifierKeys, action) Then Return False
        Tools.log("Hotkey: " & action, True)
        RaiseEvent HotkeyPressed(action)
        Return True
    End Function

End Class
