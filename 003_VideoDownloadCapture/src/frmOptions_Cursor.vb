''' <summary>
''' Mouse-cursor options dialog: it loads click-animation and hot-spot settings from Config into its
''' controls, lets the user edit them, and writes them back only when OK is pressed. On load, Init
''' applies the localized text first, then copies each Config value into its control, converting the
''' stored colours with Tools.UInteger2Color. Save reverses that mapping with Tools.Color2UInteger.
''' The two checkboxes enable or disable the panels that hold their detail settings. The hot-spot
''' preview oval is resized by DrawEllipse and recoloured whenever the hot-spot colour changes.
''' </summary>
Public Class frmOptions_Cursor

    Public Sub ChangLanguageText()
        Try
            Me.Text = Lang.optMouseTitle
            Me.Commform1.Title = Lang.optMouseTitle
            Me.cbAnimateMouseButton.Text = Lang.optMouseAnimateMouseButtons
            Me.cbAnimateMouseClicks.Text = Lang.optMouseAnimateMouseClicks
            Me.lblLeftClickAnimationColor.Text = Lang.optMouseLeftClickColor + Func.MaoHao
            Me.lblRightClickAnimationColor.Text = Lang.optMouseRightClickColor + Func.MaoHao
            Me.lblAnimationDuration.Text = Lang.optMouseAnimationDuration + Func.MaoHao
            Me.cbMouseHotSpot.Text = Lang.optMouseShowHotSpot
            Me.lblMouseHotSpotColor.Text = Lang.optMouseHotSpotColor + Func.MaoHao
            Me.lblMouseHotSpotRadius.Text = Lang.optMouseHotSpotSize + Func.MaoHao



            ' Every caption is assigned above before any Layout or Align call, so the positioning
            ' works on the new, translated text.
            Lang.Layout(Me.lblLeftClickAnimationColor, Me.picLeftClickColor, Nothing, Nothing, Nothing, Nothing)
            Lang.Layout(Me.lblRightClickAnimationColor, Me.picRightClickColor, Nothing, Nothing, Nothing, Nothing)
            ' Runs after both Layout calls above, so the two colour boxes are compared in their
            ' final positions.
            Lang.Align2Left(Me.picLeftClickColor, Me.picRightClickColor, Nothing, Nothing)

            Lang.Layout(Me.lblAnimationDuration, Me.nudAnimationDuration, Nothing, Nothing, Nothing, Nothing)

            Lang.Layout(Me.lblMouseHotSpotColor, Me.picHotSpotColor, Nothing, Nothing, Nothing, Nothing)
            Lang.Layout(Me.lblMouseHotSpotRadius, Me.lblHotSpotSize, Nothing, Nothing, Nothing, Nothing)


            Me.btnCancel.Title = Lang.btnCancel
            Me.btnOK.Title = Lang.btnOK
            ' Both button titles are set just above, before the right alignment is done.
            Lang.Align2Right(Me.CommMain1, Me.btnCancel, Me.btnOK, Nothing, Nothing, Nothing)
        Catch ex As Exception
            Tools.log(ex.ToString, True)
        End Try
    End Sub
    Private Sub DrawEllipse()
        Try
            Dim ellpiseSize As Integer = TrackBarMouseHotSpotSize.Value
            ' The oval is centred in the panel. "/" gives a fractional result that is rounded to
            ' an Integer; a 50-wide panel with size 15 gives 17.5, which rounds to 18. A size
            ' wider than the panel gives a negative offset.
            Dim blank As Integer = (Me.PanelHotSpotSize.Width - ellpiseSize) / 2
            Me.OvalShapeHotSpotSize.Location = New Point(blank, blank)
            Me.OvalShapeHotSpotSize.Size = New Size(ellpiseSize, ellpiseSize)
            ' The track bar value is shown as the label's text through an implicit
            ' Integer-to-String conversion.
            lblHotSpotSize.Text = ellpiseSize
        Catch ex As Exception
            Tools.log(ex.ToString(), True)
        End Try
    End Sub
    Private Sub Init()
        Try
            Me.ChangLanguageText()

            Me.cbAnimateMouseButton.Checked = Config.Recording_Mouse_Animate_Button
            Me.cbAnimateMouseClicks.Checked = Config.Recording_Mouse_Animate_Click
            Me.nudAnimationDuration.Value = Config.Recording_Mouse_Animate_Duration
            Me.cbMouseHotSpot.Checked = Config.Recording_Mouse_HotSpot
            ' Setting Value in code does not raise the Scroll event, so DrawEllipse is called
            ' explicitly to make the preview match the stored radius.
            Me.TrackBarMouseHotSpotSize.Value = Config.Recording_Mouse_HotSpot_Radius
            DrawEllipse()

            Me.picLeftClickColor.BackColor = Tools.UInteger2Color(Config.Recording_Mouse_Left_Color)
            Me.picRightClickColor.BackColor = Tools.UInteger2Color(Config.Recording_Mouse_Right_Color)
            Me.picHotSpotColor.BackColor = Tools.UInteger2Color(Config.Recording_Mouse_Hotspot_Color)
            ' The preview oval takes the stored hot-spot colour so that it matches picHotSpotColor
            ' from the start.
            Me.OvalShapeHotSpotSize.FillColor = picHotSpotColor.BackColor

            ' Assigning Checked above may already have raised CheckedChanged; the panels are set
            ' again here so their state does not depend on whether that event fired.
            Me.PanelMouseAnimateClick.Enabled = Me.cbAnimateMouseClicks.Checked
            Me.PanelMouseHotspot.Enabled = Me.cbMouseHotSpot.Checked
        Catch ex As Exception
            Tools.log(ex.ToString(), True)
        End Try
    End Sub

    Private Sub Save()
        Try
            Config.Recording_Mouse_Animate_Button = Me.cbAnimateMouseButton.Checked
            Config.Recording_Mouse_Animate_Click = Me.cbAnimateMouseClicks.Checked
            ' The NumericUpDown value is a Decimal and is converted implicitly to the Config
            ' property's type.
            Config.Recording_Mouse_Animate_Duration = Me.nudAnimationDuration.Value
            Config.Recording_Mouse_HotSpot = Me.cbMouseHotSpot.Checked
            Config.Recording_Mouse_Left_Color = Tools.Color2UInteger(Me.picLeftClickColor.BackColor)
            Config.Recording_Mouse_Right_Color = Tools.Color2UInteger(Me.picRightClickColor.BackColor)
            Config.Recording_Mouse_Hotspot_Color = Tools.Color2UInteger(Me.picHotSpotColor.BackColor)
            Config.Recording_Mouse_HotSpot_Radius = Me.TrackBarMouseHotSpotSize.Value

        Catch ex As Exception
            Tools.log(ex.ToString(), True)
        End Try
    End Sub

    Private Sub btnCancel_MyClick(sender As Object, e As System.EventArgs) Handles btnCancel.MyClick
        Try
            Me.Close()
        Catch ex As Exception
            Tools.log(ex.ToString(), True)
        End Try
    End Sub

    Private Sub btnOK_MyClick(sender As Object, e As System.EventArgs) Handles btnOK.MyClick
        Try
            ' Save catches and logs its own exceptions, so Close still runs after a failed save,
            ' and any settings written before the failure are kept.
            Save()
            Me.Close()
        Catch ex As Exception
            Tools.log(ex.ToString(), True)
        End Try
    End Sub

    Private Sub frmOptions_Cursor_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        Try
            Me.Icon = My.Resources.logo

            Init()
        Catch ex As Exception
            Tools.log(ex.ToString(), True)
        End Try
    End Sub

    ''' <summary>
    ''' One handler serves all three colour boxes; sender identifies which box was clicked, and its
    ''' current colour is passed as the starting value.
    ''' </summary>
    Private Sub picColor_Click(sender As System.Object, e As System.EventArgs) Handles picLeftClickColor.Click, picRightClickColor.Click, picHotSpotColor.Click
        Try
            Dim c As Color = Tools.GetColor(CType(sender, PictureBox).BackColor)
            CType(sender, PictureBox).BackColor = c
            ' Only the hot-spot colour is also shown on the preview oval; the two click colours
            ' have no preview.
            If (sender Is picHotSpotColor) Then
                Me.OvalShapeHotSpotSize.FillColor = c
            End If
        Catch ex As Exception
            Tools.log(ex.ToString(), True)
        End Try
    End Sub

    Private Sub cbAnimateMouseClicks_CheckedChanged(sender As Object, e As System.EventArgs) Handles cbAnimateMouseClicks.CheckedChanged
        Try
            Me.PanelMouseAnimateClick.Enabled = Me.cbAnimateMouseClicks.Checked
        Catch ex As Exception
            Tools.log(ex.ToString, True)
        End Try
    End Sub

    Private Sub cbMouseHotSpot_CheckedChanged(sender As Object, e As System.EventArgs) Handles cbMouseHotSpot.CheckedChanged
        Try
            Me.PanelMouseHotspot.Enabled = Me.cbMouseHotSpot.Checked
        Catch ex As Exception
            Tools.log(ex.ToString, True)
        End Try
    End Sub

    ''' <summary>
    ''' Scroll is raised by user interaction, so the preview is redrawn while the user drags the
    ''' track bar.
    ''' </summary>
    Private Sub TrackBarMouseHotSpotSize_Scroll(sender As Object, e As System.EventArgs) Handles TrackBarMouseHotSpotSize.Scroll
        Try
            DrawEllipse()
        Catch ex As Exception
            Tools.log(ex.ToString, True)

        End Try
    End Sub
End Class
