''' <summary>
''' Loads news items from a web XML feed on a background thread and shows them one at a time in a
''' link label that rotates on a timer. Init hides and disables the control, then starts GetNews,
''' which fills the shared news list and hands off to the UI thread through the DoSomething
''' delegate. Do_Something shows the first item and reveals the control. Timer1_Tick then cycles
''' through the items, and clicking the label opens the shown item's link.
''' </summary>
Public Class ctl_get_latest_news

    Dim news As ArrayList
    Dim showed_count As Integer = 0
    Public Sub Init()
        ' Double buffering keeps the label from flickering each time its text changes.
        Me.SetStyle(ControlStyles.OptimizedDoubleBuffer, True)
        Me.SetStyle(ControlStyles.AllPaintingInWmPaint, True)
        news = New ArrayList
        ' The control stays hidden until items arrive, so if the feed fails or is empty it never
        ' appears.
        Me.Enabled = False
        Me.Visible = False
        Timer1.Enabled = False
        Dim t As New Threading.Thread(AddressOf GetNews)
        t.Start()
    End Sub
    Private Sub GetNews()
        Try
            Dim xml As New Xml.XmlDocument
            xml.XmlResolver = Nothing
            xml.Load(App.WebLatestNews)
            ' Only item elements directly under the root Zenvitor element are read, and each needs
            ' both a title and a link attribute; a missing one throws, which abandons the whole
            ' load through the catch below.
            Dim nodelist As Xml.XmlNodeList = xml.SelectNodes("/Zenvitor/item")
            For Each node As Xml.XmlNode In nodelist
                Dim title As String = node.Attributes("title").Value.Trim
                Dim link As String = node.Attributes("link").Value.Trim
                Dim newsItem As New SortedList
                newsItem.Item("title") = title
                newsItem.Item("link") = link
                news.Add(newsItem)
            Next
            ' Invoke runs Do_Something on the UI thread, because control properties must be set
            ' from that thread.
            Me.Invoke(DoSomething, New Object() {"active_timer", Nothing})
        Catch ex As Exception
            Me.Enabled = False
            Me.Visible = False
            Timer1.Enabled = False
        End Try
    End Sub
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Try
            ' showed_count is the index of the next item to show. With three items, ticks show
            ' items 0, 1 and 2; the next tick only resets the index to 0, so item 2 stays on
            ' screen one tick longer.
            If news.Count > 1 Then
                If Not showed_count > news.Count - 1 Then
                    With llLink
                        Dim item As SortedList = DirectCast(news.Item(showed_count), SortedList)
                        .Text = item.Item("title")
                        .Tag = item.Item("link")
                    End With

                    showed_count += 1
                Else
                    showed_count = 0
                End If

            End If
        Catch ex As Exception

        End Try

    End Sub

    Private Delegate Sub delegateDoSomething(ByVal ActionType As String, ByVal Args As Object)
    Private Sub Do_Something(ByVal ActionType As String, ByVal Args As Object)
        Try
            Select Case ActionType
                Case "active_timer"
                    Try
                        If news.Count > 0 Then
                            With llLink
                                Dim item As SortedList = DirectCast(news.Item(0), SortedList)
                                .Text = item.Item("title")
                                .Tag = item.Item("link")
                            End With
                            Me.Enabled = True
                            Me.Visible = True
                            ' The timer only runs when there is more than one item to rotate
                            ' through.
                            If news.Count > 1 Then Timer1.Enabled = True
                        End If
                    Catch ex As Exception
                        Me.Enabled = False
                        Me.Visible = False
                        Timer1.Enabled = False
                    End Try

            End Select

        Catch ex As Exception
            Tools.log(ex.ToString, True)
        End Try
    End Sub


    Dim DoSomething As New delegateDoSomething(AddressOf Do_Something)

    Private Sub llLink_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llLink.LinkClicked

        ' Only opens a site when Tag holds a link set from a news item.
        If llLink.Tag <> "" Then
            Tools.OpenWebsite(llLink.Tag)
        End If
    End Sub

    Private Sub llClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles llClose.Click
        ' This only hides the control; Timer1 keeps ticking.
        Me.Visible = False
    End Sub

    Private Sub llClose_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles llClose.MouseDown
        ' The close label turns red while pressed, IndianRed on hover and Maroon otherwise.
        llClose.BackColor = Color.Red
    End Sub

    Private Sub llClose_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles llClose.MouseEnter
        llClose.BackColor = Color.IndianRed
    End Sub

    Private Sub llClose_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles llClose.MouseLeave
        llClose.BackColor = Color.Maroon
    End Sub
End Class
