''' <summary>
''' Shows the getting-started instructions in the current language and forwards double-clicks to the
''' host.
''' </summary>
Public Class ctl_getting_started

    Public Sub ChangeLanguageText()
        Me.llGettingStarted.Text = Lang.convertGettingStarted
        ' Each placeholder is replaced with the quoted button caption from Lang, so the steps name
        ' the buttons as they currently appear.
        Me.llGettingStarted1.Text = Lang.convertGettingStarted1.Replace("[#Add#]", """" & Lang.btnAdd & """")
        Me.llGettingStarted2.Text = Lang.convertGettingStarted2.Replace("[#Video Edit#]", """" & Lang.btnVideoEdit & """")
        Me.llGettingStarted3.Text = Lang.convertGettingStarted3
        Me.llGettingStarted4.Text = Lang.convertGettingStarted4.Replace("[#Start#]", """" & Lang.btnStart & """")
    End Sub

    Event MyDoubleClick()
    ''' <summary>
    ''' A double-click on the control or on any of its five labels raises the single MyDoubleClick
    ''' event.
    ''' </summary>
    Private Sub ctl_getting_started_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.DoubleClick, llGettingStarted.DoubleClick, llGettingStarted1.DoubleClick, llGettingStarted2.DoubleClick, llGettingStarted3.DoubleClick, llGettingStarted4.DoubleClick
        RaiseEvent MyDoubleClick()
    End Sub
End Class
