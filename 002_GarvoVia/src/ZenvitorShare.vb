' Shows a row of share icons and a close button, and sends the user to a sharing page for the
' chosen site. Clicking an icon URL-encodes shareUrl and shareText into that site's share address
' and opens it with Process.Start. Hovering an icon switches it between the size and top values
' kept in the enter and leave fields, and sets a tooltip built from shareTo. The close button
' hides the whole control and swaps its image from the imported resources on hover.
Imports GarvoVia.My.Resources

Public Class ZenvitorShare

    ''' <summary>
    ''' 分享表达
    ''' </summary>
    Public Property shareText As String

    ''' <summary>
    ''' 分享到
    ''' </summary>
    Public Property shareTo As String

    ''' <summary>
    ''' 分享网址
    ''' </summary>
    Public Property shareUrl As String

    ''' <summary>
    ''' 分享关闭
    ''' </summary>
    Public Property shareClose As String

    ''' <summary>
    ''' 是否显示关闭按钮
    ''' </summary>
    Public Property shareShowClosebutton As Boolean
        Get
            ' There is no backing field: the value is read from and written to btnClose, so it
            ' always matches the button's current visibility.
            Return btnClose.Visible
        End Get
        Set(value As Boolean)
            btnClose.Visible = value
        End Set
    End Property

    ''' <summary>
    ''' 分享按钮点击跳转
    ''' </summary>
    Private Sub picClick(ByVal sender As Object, ByVal e As EventArgs)
        Dim pic As PictureBox = CType(sender, PictureBox)
        Dim url As String = Tools.UrlEncode(shareUrl)
        Dim desc As String = Tools.UrlEncode(shareText)

        Dim jumpUrl As String = ""
        If pic Is picGooglePlus Then jumpUrl = String.Format("https://plusone.google.com/_/+1/confirm?hl=en-US&url={0}", url)
        If pic Is picLinkedIn Then jumpUrl = String.Format("http://www.linkedin.com/shareArticle?mini=true&url={0}&title={1}&ro=false", url, desc)
        If pic Is picPinit Then jumpUrl = String.Format("http://pinterest.com/pin/create/button/?url={0}", url)
        If pic Is picFacebook Then jumpUrl = String.Format("http://www.facebook.com/sharer/sharer.php?u={0}", url)
        If pic Is picTwitter Then jumpUrl = String.Format("https://twitter.com/intent/tweet?url={0}&text={1}", url, desc)
        If pic Is picStumbleupon Then jumpUrl = String.Format("http://www.stumbleupon.com/badge/?url={0}", url, desc)
        ' Any exception from opening the address is caught and dropped, so a failed launch never
        ' reaches the caller.
        Try : Process.Start(jumpUrl) : Catch ex As Exception : End Try
    End Sub

    Private top_mouse_enter As Integer, top_mouse_leave As Integer
    Private size_mouse_enter As Size, size_mouse_leave As Size
    Private Sub picMouseEnter(ByVal sender As Object, ByVal e As EventArgs)
        ' Layout is suspended so that the size and position change is applied in a single layout
        ' pass.
        SuspendLayout()
        Dim pic As PictureBox = CType(sender, PictureBox)
        pic.Size = size_mouse_enter
        pic.Top = top_mouse_enter
        ' The site name comes from the control name. For example, picTwitter gives Twitter, so
        ' with shareTo set to "Share to" the tip reads "Share to Twitter".
        Dim shareToNow As String = pic.Name.Replace("pic", "")
        toolTips.SetToolTip(pic, shareTo + " " + shareToNow)
        ResumeLayout()
    End Sub

    Private Sub picMouseLeave(ByVal sender As Object, ByVal e As EventArgs)
        SuspendLayout()
        Dim pic As PictureBox = CType(sender, PictureBox)
        pic.Size = size_mouse_leave
        pic.Top = top_mouse_leave
        ResumeLayout()
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnClose.Click
        ' This hides the whole share control, not just the close button.
        Visible = False
    End Sub

    Private Sub btnClose_MouseEnter(ByVal sender As Object, ByVal e As EventArgs) Handles btnClose.MouseEnter
        toolTips.SetToolTip(btnClose, shareClose)
        btnClose.Image = share_delete_hover
    End Sub

    Private Sub btnClose_MouseLeave(ByVal sender As Object, ByVal e As EventArgs) Handles btnClose.MouseLeave
        btnClose.Image = share_delete_normal
    End Sub

End Class
