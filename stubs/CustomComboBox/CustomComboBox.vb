' Stand-in for the combo box that drops down a control of the caller's choosing
' (CustomComboBox.CustomComboBox). It has only the members Video Download Capture calls (mySource): when
' the box is opened, DropDownControl is shown below it, sized DropSize (or ControlSize while DropSize is
' empty), in a popup that closes when the user clicks elsewhere.
Imports System.Drawing
Imports System.Windows.Forms

Namespace CustomComboBox

    Public Class CustomComboBox
        Inherits ComboBox

        Private _dropDownControl As Control
        Private _host As ToolStripControlHost
        Private ReadOnly _popup As New ToolStripDropDown With {.AutoSize = False, .Padding = Padding.Empty, .DropShadowEnabled = False}

        Public Property AllowResizeDropDown As Boolean
        Public Property ControlSize As Size
        Public Property DropSize As Size

        Public Property DropDownControl As Control
            Get
                Return _dropDownControl
            End Get
            Set(value As Control)
                _dropDownControl = value
                _popup.Items.Clear()
                _host = Nothing
                If value IsNot Nothing Then
                    _host = New ToolStripControlHost(value) With {.AutoSize = False, .Margin = Padding.Empty, .Padding = Padding.Empty}
                    _popup.Items.Add(_host)
                End If
            End Set
        End Property

        ' The box's own list is never shown: opening it shows DropDownControl instead.
        Protected Overrides Sub OnDropDown(e As EventArgs)
            MyBase.OnDropDown(e)
            BeginInvoke(New MethodInvoker(AddressOf ShowDropDownControl))
        End Sub

        Private Sub ShowDropDownControl()
            DroppedDown = False
            If _host Is Nothing OrElse _popup.Visible Then Return
            Dim s As Size = If(DropSize.Width > 0 AndAlso DropSize.Height > 0, DropSize, ControlSize)
            If s.Width <= 0 Then s.Width = Width
            If s.Height <= 0 Then s.Height = _dropDownControl.Height
            _host.Size = s
            _dropDownControl.Size = s
            _popup.Size = s
            _popup.Show(Me, New Point(0, Height))
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then _popup.Dispose()
            MyBase.Dispose(disposing)
        End Sub

    End Class

End Namespace
