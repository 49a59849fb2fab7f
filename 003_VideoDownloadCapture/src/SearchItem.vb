' Shows one video search result as a designer-built control. The constructor copies a
' SearchInfo.VideoEntry into private fields and labels, then either shows a thumbnail it was given
' or starts a background thread that downloads one. The shared mouse enter and leave handlers
' recolor the item as a hover highlight. The add button raises AddToDownload, and clicking the
' thumbnail opens a preview form with the same VideoEntry after some of its fields are rewritten.
Imports System.Drawing
Imports System.Threading
Imports GarvoVia

Public Class SearchItem
    Private _title As String
    Private _image_url As String
    Private _image As Image = Nothing
    Private _pubdate As String = ""
    Private _duration As String = ""  ''03:35
    Private _url As String = ""

    Private _desc As String = ""
    ''' <summary>
    ''' Raised only by the add button, with the decoded title and the raw link.
    ''' </summary>
    Public Event AddToDownload(title As String, link As String)

    Public Property VideoEntry As SearchInfo.VideoEntry = Nothing

    Dim Color_MouseHover As Color = System.Drawing.Color.FromArgb(45, 134, 162)
    Dim Color_MouseHover_Panel As Color = System.Drawing.Color.FromArgb(244, 251, 250)

    Dim Color_MouseLeave As Color = Color.Transparent
    Dim Color_MouseLeave_Panel As Color = Color.White

    ''初始化填充视频结果信息
    Public Sub New(ByVal Video_Entry As SearchInfo.VideoEntry, Optional ByVal Video_Image As Image = Nothing)
        ' 此调用是设计器所必需的。
        InitializeComponent()
        ' 在 InitializeComponent() 调用之后添加任何初始化。
        Me.VideoEntry = Video_Entry

        With VideoEntry
            ' The title is HTML-decoded once here, and the Title property returns that decoded
            ' text.
            _title = Tools.HtmlDecode(VideoEntry.Title)
            lblTitle.Text = _title
            ToolTip1.SetToolTip(lblTitle, _title)
            _url = VideoEntry.Link
            _pubdate = VideoEntry.Pubdate
            _image_url = VideoEntry.ImageURL
            If Video_Image IsNot Nothing Then
                _image = Video_Image
                picImage.Image = _image
            Else
                ' With no supplied image and an empty URL, no thread starts, so the Image property
                ' stays Nothing.
                If _image_url <> "" Then
                    ''new thread
                    Dim oThread As New Thread(AddressOf LoadPic)
                    ' A background thread does not keep the process alive if the app exits
                    ' mid-download.
                    oThread.IsBackground = True
                    oThread.Start()
                End If
            End If
            ' Duration must not be Nothing, because Trim is called on it directly.
            _duration = .Duration.Trim
            lblDuration.Text = _duration
            _desc = .Description
        End With

    End Sub

    ''' <summary>
    ''' When the thumbnail is loading asynchronously, this is Nothing until LoadPic has assigned it.
    ''' </summary>
    Public ReadOnly Property Image() As Image
        Get
            Return _image
        End Get
    End Property

    Public ReadOnly Property Title() As String
        Get
            Return _title
        End Get
    End Property
    Public ReadOnly Property URL() As String
        Get
            Return _url
        End Get
    End Property

    Public ReadOnly Property Pubdate() As String
        Get
            Return _pubdate
        End Get
    End Property

    Public ReadOnly Property ImageUrl() As String
        Get
            Return _image_url
        End Get
    End Property

    ''load image online
    Private Sub LoadPic()
        Try

            ' Runs on the worker thread, so the PictureBox update below is marshalled to the UI
            ' thread through BeginInvoke. Any exception from the download or the invoke is only
            ' logged.
            _image = Tools.GetImageFromUrl(_image_url)
            If picImage.InvokeRequired Then
                picImage.BeginInvoke(New Action(Sub() picImage.Image = _image))
            Else
                picImage.Image = _image
            End If
        Catch ex As Exception
            Tools.log(ex.ToString, True)
        End Try
    End Sub

    ''desc 
    Public ReadOnly Property Desc() As String
        Get
            Return _desc
        End Get
    End Property
    Public ReadOnly Property Duration As String
        Get

            ' Reads the label rather than _duration. Both hold the same trimmed value, set by the
            ' constructor.
            Return lblDuration.Text.Trim
        End Get
    End Property


    ''' <summary>
    ''' One handler covers the control and all of its children, so hovering over any child keeps the
    ''' highlight. Only the button also swaps its icon and tooltip.
    ''' </summary>
    Private Sub PictureBox_MouseEnter(ByVal sender As Object, ByVal e As EventArgs) Handles btnAddtoDownload.MouseEnter, Me.MouseEnter, lblTitle.MouseEnter, Panel1.MouseEnter, Panel2.MouseEnter, Panel_Main.MouseEnter, picImage.MouseEnter, lblDuration.MouseEnter
        Me.BackColor = Color_MouseHover
        Panel_Main.BackColor = Color_MouseHover_Panel
        If sender Is btnAddtoDownload Then
            btnAddtoDownload.Image = My.Resources.Resources.SearchAddToDownload2
            ToolTip1.SetToolTip(btnAddtoDownload, Lang.btnAddToDownload)
        End If

    End Sub
    Private Sub PictureBox_MouseLeave(ByVal sender As Object, ByVal e As EventArgs) Handles btnAddtoDownload.MouseLeave, Me.MouseLeave, lblTitle.MouseLeave, Panel1.MouseLeave, Panel2.MouseLeave, Panel_Main.MouseLeave, picImage.MouseLeave, lblDuration.MouseLeave
        Me.BackColor = Color_MouseLeave
        Panel_Main.BackColor = Color_MouseLeave_Panel

        If sender Is btnAddtoDownload Then
            btnAddtoDownload.Image = My.Resources.Resources.SearchAddToDownload1

        End If
    End Sub


    Private Sub btnAddtoDownload_Click(sender As Object, e As EventArgs) Handles btnAddtoDownload.Click
        RaiseEvent AddToDownload(Me.Title, Me.URL)
    End Sub

    Private Sub PictureBox_Click(sender As Object, e As EventArgs) Handles picImage.Click
        Dim f As New frmVideoPreview
        With f
            ' If VideoEntry is Nothing, the form is created but never shown.
            If VideoEntry IsNot Nothing Then
                With VideoEntry
                    .Title = Me.Title
                    ' Any link containing this host forces Website, whatever value it held before.
                    If Me.URL.ToLower.Contains("redtube.com") Then
                        .Website = SearchInfo.SearchFrom.Redtube
                    End If
                    Select Case .Website
                        Case SearchInfo.SearchFrom.Youtube
                            Exit Select

                        Case SearchInfo.SearchFrom.Redtube
                            ' The 5-to-10-digit run that regGet takes from the URL becomes
                            ' VideoID, and the link itself is reused as RelatedURL.
                            Dim dd As String = Tools.regGet(Me.URL, "\d{5,10}")
                            .VideoID = dd
                            .RelatedURL = .Link
                            Exit Select
                    End Select



                End With

                .CurrentYouTubeEntry = VideoEntry
                .Owner = frmMain
                ' Centres the preview over frmMain. For example, Left 100, Width 800 and a preview
                ' width of 400 give 100 + (800 − 400) / 2 = 300.
                .Left = frmMain.Left + (frmMain.Width - .Width) / 2
                .Top = frmMain.Top + (frmMain.Height - .Height) / 2
                .Show()
            End If
        End With
    End Sub

End Class
