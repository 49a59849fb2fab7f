''' <summary>What the tests share: waiting for the program while its window keeps working.</summary>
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

End Module
