''' <summary>
''' Outlines a chosen screen rectangle with a frame. The constructor stores the rectangle, and on
''' load the form is placed and sized to surround it with a margin of line_width on every side, with
''' RectangleShape1 drawn inside as the border. Setting isPauseRecording shows or hides a pause
''' label. SelectionRect reads and writes the same stored rectangle as _SelectionRect.
''' </summary>
Public Class frmSelection
    ''' <summary>
    ''' Property for holding selected rectangle.
    ''' </summary>
    Public Property _SelectionRect() As Rectangle

    ''' <summary>
    ''' Pause state of the recording.
    ''' </summary>
    Private _isPause As Boolean = False
    Public Property isPauseRecording() As Boolean
        Get
            Return _isPause
        End Get
        Set(ByVal value As Boolean)
            _isPause = value
            ' The setter both stores the flag and toggles the label, so the label follows the
            ' state without a separate refresh call.
            lblPause.Visible = _isPause
            lblPause.Text = Lang.btnPause
        End Set
    End Property

    ''' <summary>
    ''' Setter/getter for SelectionRect.
    ''' </summary>
    Public Property SelectionRect() As Rectangle
        Get
            Return _SelectionRect
        End Get

        Set(ByVal value As Rectangle)
            _SelectionRect = value
        End Set
    End Property

    ''' <summary>
    ''' Margin in pixels kept around the selection. For example, a 100x50 rectangle at (10,20) gives
    ''' a 106x56 form at (7,17).
    ''' </summary>
    Private line_width As Short = 3

    ''' <summary>
    ''' Constructor frmSelectionForm.
    ''' </summary>
    ''' <param name="SelectionRect">Selected Rectangle to watch.</param>
    Public Sub New(ByVal SelectionRect As Rectangle)
        InitializeComponent()

        Try
            _SelectionRect = SelectionRect
        Catch ex As Exception
            Tools.log(ex.ToString(), True)
        End Try
    End Sub

    ''' <summary>
    ''' Load form.
    ''' </summary>
    ''' <param name="sender">Object.</param>
    ''' <param name="e">Event.</param>
    Private Sub frmSelectionForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Set icon for taskbar and application.
            Tools.Shadow.CancelShadow(Me.Handle)
            Me.Icon = My.Resources.logo
            Me.Text = App.Name


            If Not _SelectionRect.Equals(DBNull.Value) Then
                Dim x As Integer = _SelectionRect.X
                Dim y As Integer = _SelectionRect.Y
                Dim width As Integer = _SelectionRect.Width
                Dim height As Integer = _SelectionRect.Height

                Me.Location = New Point(x - line_width, y - line_width)
                Me.Size = New Size(width + (line_width * 2), height + (line_width * 2))
                With Me.RectangleShape1
                    .Location = New Point(1, 1)
                    ' With a 106x56 form, the shape starts at (1,1) and is 103x53.
                    .Size = New Size(Me.Width - line_width, Me.Height - line_width)
                End With
            End If

        Catch ex As Exception
            Tools.log(ex.ToString, True)
        End Try
    End Sub


End Class
