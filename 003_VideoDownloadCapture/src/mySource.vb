''' <summary>
''' Wraps a CustomComboBox whose drop-down is a scrolling panel of links, one per supported website,
''' plus a link for suggesting a new site. Init must run first to build that panel; it reads AV's
''' website lists and Config to decide which sites appear and which are tinted as adult.
''' CheckVideoType and the Text property set what the combo box shows, in green for a recognised
''' source and red otherwise. The link handlers share the panel field p: hovering recolours every
''' link, and clicking opens a web page. Resizing keeps the drop-down width in step with the
''' control.
''' </summary>
Public Class mySource

    ''' <summary>
    ''' Drop-down panel built by Init; it stays Nothing until then, so ChangeLanguageText and the
    ''' hover handler check it first.
    ''' </summary>
    Private p As Panel = Nothing
    ''' <summary>
    ''' Background for adult sites; the hover handler restores it from each link's Tag.
    ''' </summary>
    Private adultColor As Color = Color.FromArgb(255, 253, 197)
    Private enterColor As Color = Color.FromArgb(215, 231, 239)

    Private okColor As Color = Color.Green
    Private errorColor As Color = Color.Red

    ''' <summary>
    ''' Only the two protocol labels turn the text green here; any other value keeps the current
    ''' colour. Setter errors are logged, not thrown.
    ''' </summary>
    Public Overrides Property Text() As String
        Get
            Return customComboBox1.Text
        End Get
        Set(value As String)
            Try
                customComboBox1.Text = value
                If value = "MMS protocol video" Or value = "RTSP protocol video" Then
                    customComboBox1.ForeColor = okColor
                End If
            Catch ex As Exception
                log(ex.ToString, True)
            End Try
        End Set
    End Property

    ''' <summary>
    ''' Returns AV's index for the URL, where 0 means no known site; 0 is also returned when AV is
    ''' Nothing or a call throws.
    ''' </summary>
    Public Function CheckVideoType(ByVal url As String) As Integer
        Try
            If AV IsNot Nothing Then
                Dim c As CustomComboBox.CustomComboBox = customComboBox1
                Dim Index As Integer = AV.CheckVideoType(url)
                c.Text = AV.AllSupportedWebsites(Index)
                If Index <> 0 Then
                    c.ForeColor = okColor
                Else

                    ' For an unknown site, a non-empty extension from the URL is shown upper-cased
                    ' between spaces in green; an empty one or a failure turns the text red, and
                    ' the index stays 0.
                    Try
                        Dim strExt As String = GarvoVia.GarvoVia.GetExtname("", url)
                        If strExt <> "" Then
                            'ex  .flv
                            c.Text = String.Format("   {0}  ", strExt.ToUpper)
                            c.ForeColor = okColor

                        Else
                            c.ForeColor = errorColor
                        End If
                    Catch ex As Exception

                        c.ForeColor = errorColor
                    End Try
                End If
                Return Index
            End If

        Catch ex As Exception

        End Try
        Return 0
    End Function
    ''' <summary>
    ''' Only the suggestion link follows the language; site names stay as they are. Does nothing
    ''' before Init.
    ''' </summary>
    Sub ChangeLanguageText()
        If p IsNot Nothing Then
            For Each ctl As LinkLabel In p.Controls
                If ctl.Name = "llSuggestNewVideoSite" Then
                    ctl.Text = "# " & Lang.menuNewWebsite & " #"
                End If
            Next
        End If
    End Sub
    Sub Init()
        p = New Panel()

        With p
            .SuspendLayout()
            .AutoScroll = True
            .BackColor = Color.White

            Dim llSuggestNewVideoSite As LinkLabel

            ' Counts down and stops at 1, so index 0 never becomes a link. With Dock Top,
            ' later-added controls sit above earlier ones, so the reverse loop lists the sites in
            ' list order, and the suggestion link added last ends up on top.
            For i As Integer = AV.AllSupportedWebsites.Count - 1 To 1 Step -1
                llSuggestNewVideoSite = New LinkLabel
                With llSuggestNewVideoSite
                    Dim _isAdult As Boolean = False
                    Dim _website As String = AV.AllSupportedWebsites(i)
                    For Each adult As String In AV.AllAdultWebsites()
                        If adult = _website Then
                            _isAdult = True
                            Exit For
                        End If
                    Next
                    ' Adult sites are left out entirely when the config disables them; otherwise
                    ' they are shown tinted.
                    If Config.DownloadDisableAdultWebsites Then
                        If _isAdult Then
                            Continue For
                        End If
                    End If
                    If _isAdult Then
                        .BackColor = Me.adultColor
                    End If
                    ' Tag holds the adult flag that the hover handler reads to restore the
                    ' background.
                    .Tag = _isAdult
                    .AutoSize = False
                    .AutoEllipsis = True
                    .Dock = DockStyle.Top
                    .Text = _website
                    .TextAlign = System.Drawing.ContentAlignment.MiddleLeft
                    .LinkBehavior = Windows.Forms.LinkBehavior.HoverUnderline
                    AddHandler .MouseEnter, AddressOf LinkLabelMouseEnter
                    AddHandler .LinkClicked, AddressOf LinkLabelLinkClicked
                End With
                .Controls.Add(llSuggestNewVideoSite)
            Next


            llSuggestNewVideoSite = New LinkLabel
            With llSuggestNewVideoSite
                .Name = "llSuggestNewVideoSite"
                .Text = "# " & Lang.menuNewWebsite & " #"
                .AutoSize = False
                .AutoEllipsis = True
                .Dock = DockStyle.Top
                .TextAlign = System.Drawing.ContentAlignment.MiddleLeft
                .LinkBehavior = Windows.Forms.LinkBehavior.HoverUnderline
                ' Tag False makes the hover handler reset this link to white.
                .Tag = False
                .LinkColor = Color.Red
                AddHandler .MouseEnter, AddressOf LinkLabelMouseEnter
                AddHandler .LinkClicked, AddressOf LinkLabelLinkClicked
            End With
            .Controls.Add(llSuggestNewVideoSite)

            .ResumeLayout()

            .Width = customComboBox1.Width
            .Height = 400

        End With

        customComboBox1.DropDownControl = p

    End Sub
    Private Sub LinkLabelMouseEnter(sender As Object, e As EventArgs)
        Dim lb As LinkLabel = CType(sender, LinkLabel)
        If p IsNot Nothing Then
            p.SuspendLayout()
            ' Every child is a LinkLabel, so the typed loop holds; the hovered link is highlighted
            ' and all others return to their base colour.
            For Each ctl As LinkLabel In p.Controls
                If ctl Is lb Then
                    ctl.BackColor = Me.enterColor
                Else
                    If ctl.Tag = True Then
                        ctl.BackColor = Me.adultColor
                    Else
                        ctl.BackColor = Color.White
                    End If

                End If
            Next
            p.ResumeLayout()
        End If
    End Sub
    Private Sub LinkLabelLinkClicked(sender As Object, e As EventArgs)
        Dim lb As LinkLabel = CType(sender, LinkLabel)
        Dim url As String = lb.Text
        If Not url.Contains("#") Then
            url = "http://" & url
            OpenWebsite(url)
        Else


            OpenWebsite("http://support.example/applysite/")

        End If

    End Sub
    ''' <summary>
    ''' Keeps the drop-down 3 pixels narrower than the control and 400 high, the same height Init
    ''' gives the panel.
    ''' </summary>
    Private Sub mySource_SizeChanged(sender As Object, e As EventArgs) Handles Me.Resize
        With customComboBox1
            .DropSize = New Size(.Width - 3, 400)
        End With
    End Sub


End Class
