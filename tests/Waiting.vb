''' <summary>What the tests share: waiting for the program while its window keeps working, and its message boxes.</summary>
Public Module Waiting

    ''' <summary>Pumps the window messages until the condition holds or the time is up; returns the condition.</summary>
    Public Function WaitFor(ByVal condition As System.Func(Of Boolean), Optional ByVal seconds As Integer = 40) As Boolean
        Dim till As DateTime = Now.AddSeconds(seconds)
        While Not condition() AndAlso Now < till
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        End While
        Return condition()
    End Function

    ''' <summary>The message boxes (Tools.MsgBox) that are open.</summary>
    Public Function MessageBoxes() As List(Of Form)
        Return Application.OpenForms.Cast(Of Form)().Where(Function(f) f.GetType().Name = "MessageBoxForm").ToList()
    End Function

    ''' <summary>The text that a message box shows.</summary>
    Public Function MessageOf(ByVal box As Form) As String
        Return CStr(box.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Static).GetValue(box))
    End Function

    ''' <summary>Clicks the message box's button of that text (Yes, No…).</summary>
    Public Sub AnswerBox(ByVal box As Form, ByVal text As String)
        box.Controls.OfType(Of Button)().First(Function(b) b.Text.Replace("&", "") = text).PerformClick()
    End Sub

End Module
