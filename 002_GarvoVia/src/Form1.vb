Imports System.Drawing.Imaging

Public Class Form1

    Dim av As GarvoVia
    Dim VideoType As New GarvoVia
    ''' <summary>
    ''' LoadVideo reads this field on the worker thread; Button1_Click sets it before starting the
    ''' thread, so the worker uses the URL as it was at click time.
    ''' </summary>
    Dim strURL As String
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' The button stays disabled until the Invoke block in LoadVideo turns it back on, on both
        ' the success and the error branch.
        Button1.Enabled = False
        picImage.Image = Nothing
        rtbFlv.Clear()
        rtbPic.Clear()
        rtbTitle.Clear()
        strURL = txtURL.Text
        lblProgress.Text = "获取中..."
        ' GetInfo runs on a separate thread, so the form stays responsive during the fetch.
        Dim t As New Threading.Thread(AddressOf LoadVideo)
        t.Start()
    End Sub


    Private Sub LoadVideo()

        Dim vi As VideoInfo

        vi = av.GetInfo(strURL)
        ' Invoke runs the block on the UI thread and blocks the worker until the block finishes.
        Me.Invoke(New System.Windows.Forms.MethodInvoker(
            Sub()
                picImage.Image = vi.Image
                rtbFlv.Text = vi.urlVideo
                rtbPic.Text = vi.urlImage
                rtbTitle.Text = vi.Title
                lblProgress.Text = "完成"
                ' On error, the failure text replaces the completed status and the video address.
                If vi.errInfo <> "" Then
                    lblProgress.Text = "获取失败"
                    rtbFlv.Text = vi.errInfo
                End If
                Button1.Enabled = True
            End Sub))
    End Sub

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' LoadVideo runs on a worker thread and updates controls through Invoke; the cross-thread
        ' check is turned off.
        Control.CheckForIllegalCrossThreadCalls = False
        av = New GarvoVia
        Dim n As Int16

        With cmbSupport
            .BeginUpdate()
            .Items.Clear()
            ' UBound gives the last index, so the loop adds every entry of AllSupportedWebsites.
            For n = 0 To UBound(av.AllSupportedWebsites)
                .Items.Add(av.AllSupportedWebsites(n))
            Next
            ' Needs at least one supported site, or setting index 0 throws.
            .SelectedIndex = 0
            .EndUpdate()
        End With

        ' Setting Text raises TextChanged, so this sample URL can change the selected site as soon
        ' as the form loads.
        txtURL.Text = "https://www.youtube.com/watch?v=4m48GqaOz90&feature=youtu.be"

    End Sub

    Private Sub txtURL_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtURL.TextChanged
        ' A result of 0 counts as no match, so this never selects the first entry.
        If av.CheckVideoType(txtURL.Text.Trim) Then
            Me.cmbSupport.SelectedIndex = av.CheckVideoType(txtURL.Text.Trim)
        End If
    End Sub

    Private Sub txtURL_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtURL.MouseDown
        ' Clearing the text also raises TextChanged, which passes an empty string to
        ' CheckVideoType.
        txtURL.Text = ""
    End Sub

    Private Sub Form1_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        Me.txtURL.Focus()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles btnCopyBetween.Click
        Dim strContent As String = Me.rtbContent.Text
        Dim strFrom As String = Me.rtbFrom.Text
        Dim strtTo As String = Me.rtbTo.Text

        ' The text between the From and To markers, as returned by copyBetween, is shown in a
        ' message box.
        Dim str2 As String = Tools.copyBetween(strContent, strFrom, strtTo)
        MsgBox(str2)
    End Sub

    Private Sub rtbFlv_DoubleClick(sender As Object, e As EventArgs) Handles rtbFlv.DoubleClick
        If rtbFlv.Text.Trim <> "" Then
            ' Process.Start passes the trimmed text to the shell to open.
            Process.Start(rtbFlv.Text.Trim)
        End If
    End Sub
End Class
