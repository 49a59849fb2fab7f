''' <summary>
''' Builds a text report of a media file's streams when the form is constructed, then sets localized
''' captions when it loads. The constructor asks MediaInfoWrapper for the Inform text of each
''' general, video, audio and text stream, in that order, and joins them one per line into
''' RichTextBox1. The copy link puts that text on the clipboard, and the OK button closes the form.
''' Errors in the constructor, load and OK handlers are logged, not raised.
''' </summary>
Public Class frmFileInfomation

    Public Sub New(ByVal fullName As String)
        InitializeComponent()

        Try
            ' Members starting with a dot below refer to this MediaInfo object until End With.
            With New MediaInfoWrapper.MediaInfo(fullName)
                Dim allInfoList As New System.Collections.ArrayList()

                ' A zero count adds nothing, so a file with no audio or text streams yields only
                ' general and video sections.
                If (.GeneralCount > 0) Then
                    For i As Integer = 0 To .GeneralCount - 1
                        With .General(i)
                            allInfoList.Add(.Inform)
                        End With
                    Next
                End If

                If (.VideoCount > 0) Then
                    For i As Integer = 0 To .VideoCount - 1
                        With .Video(i)
                            allInfoList.Add(.Inform)
                        End With
                    Next
                End If

                If (.AudioCount > 0) Then
                    For i As Integer = 0 To .AudioCount - 1
                        With .Audio(i)
                            allInfoList.Add(.Inform)
                        End With
                    Next
                End If

                If (.TextCount > 0) Then
                    For i As Integer = 0 To .TextCount - 1
                        With .Text(i)
                            allInfoList.Add(.Inform)
                        End With
                    Next
                End If

                ' Each section ends with vbCrLf, so two sections give "A CRLF B CRLF"; an empty
                ' list leaves the box empty.
                Dim info As String = ""
                For Each item As String In allInfoList
                    info &= item & vbCrLf
                Next

                Me.RichTextBox1.Text = info
            End With

        Catch ex As Exception
            ' An unreadable file still yields a form, but RichTextBox1 is not filled from it.
            Tools.log(ex.ToString, True)
        End Try

    End Sub

    Private Sub frmFileInformation_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.Icon = My.Resources.logo
            Me.Text = Lang.menuFileInformation
            ' Reusing Me.Text keeps the Commform1 title the same as the window caption.
            Me.Commform1.Title = Me.Text

            Me.btnOK.Title = Lang.btnOK
            Me.llCopy.Text = Lang.btnCopyToClipboard
        Catch ex As Exception
            Tools.log(ex.ToString, True)
        End Try
    End Sub

    Private Sub llCopy_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llCopy.LinkClicked
        Try
            My.Computer.Clipboard.SetText(Me.RichTextBox1.Text)
            MsgBox(Lang.commCopiedToClipboard, MsgBoxStyle.Information, App.Name)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub btnOK_MyClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.MyClick
        Try
            Me.Close()
        Catch ex As Exception
            Tools.log(ex.ToString, True)
        End Try
    End Sub

End Class
