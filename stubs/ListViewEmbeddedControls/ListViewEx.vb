' Stand-in for the ListView with embedded controls (ListViewEmbeddedControls.ListViewEx). It has only the
' member Video Download Capture calls: AddEmbeddedControl puts a control over one cell of a row; the
' control follows its item (not the row number) on paint, scroll, resize and column resize, is hidden
' while its row is out of sight and is taken off when its item leaves the list.
Imports System.Drawing
Imports System.Windows.Forms

Namespace ListViewEmbeddedControls

    Public Class ListViewEx
        Inherits ListView

        Private Class Embedded
            Public Control As Control
            Public Column As Integer
            Public Item As ListViewItem
            Public Dock As DockStyle
        End Class

        Private ReadOnly _embedded As New List(Of Embedded)
        ' Mono draws the rows in a child window and raises no event on scrolling, so positions are
        ' also checked on a short timer while controls are embedded.
        Private WithEvents _follow As New Timer With {.Interval = 100}

        Public Sub AddEmbeddedControl(c As Control, col As Integer, row As Integer, dock As DockStyle)
            If c Is Nothing Then Throw New ArgumentNullException("c")
            If col < 0 OrElse col >= Columns.Count Then Throw New ArgumentOutOfRangeException("col")
            If row < 0 OrElse row >= Items.Count Then Throw New ArgumentOutOfRangeException("row")
            _embedded.Add(New Embedded With {.Control = c, .Column = col, .Item = Items(row), .Dock = dock})
            c.Visible = False
            RowsWindow().Controls.Add(c)
            c.BringToFront()
            _follow.Enabled = True
            PlaceControls()
        End Sub

        ' Mono draws the rows in a child window of its own, which would cover controls added to the list
        ' itself; there the controls go into that window. Windows draws rows in the list's own window.
        Private Function RowsWindow() As Control
            Dim f As Reflection.FieldInfo = GetType(ListView).GetField("item_control", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
            Dim rows As Control = If(f Is Nothing, Nothing, TryCast(f.GetValue(Me), Control))
            Return If(rows, Me)
        End Function

        Private Function CellBounds(e As Embedded) As Rectangle
            Dim row As Rectangle = e.Item.Bounds
            If e.Column > 0 AndAlso e.Column < e.Item.SubItems.Count Then
                Dim r As Rectangle = e.Item.SubItems(e.Column).Bounds
                Return New Rectangle(r.X, row.Y, Columns(e.Column).Width, row.Height)
            End If
            Dim x As Integer = row.X
            For Each h As ColumnHeader In Columns
                If h.DisplayIndex < Columns(e.Column).DisplayIndex Then x += h.Width
            Next
            Return New Rectangle(x, row.Y, Columns(e.Column).Width, row.Height)
        End Function

        Private Sub PlaceControls()
            If _embedded.Count = 0 Then
                _follow.Enabled = False
                Return
            End If
            If Not IsHandleCreated Then Return
            Dim top As Integer = If(TopItem IsNot Nothing, TopItem.Bounds.Top, 0)
            For Each e As Embedded In _embedded.ToArray()
                If e.Item.ListView IsNot Me OrElse e.Control.IsDisposed Then
                    _embedded.Remove(e)
                    If Not e.Control.IsDisposed AndAlso e.Control.Parent IsNot Nothing Then e.Control.Parent.Controls.Remove(e.Control)
                    Continue For
                End If
                Dim cell As Rectangle = CellBounds(e)
                Dim r As Rectangle = cell
                Select Case e.Dock
                    Case DockStyle.Top
                        r.Height = Math.Min(e.Control.Height, cell.Height)
                    Case DockStyle.Bottom
                        r.Height = Math.Min(e.Control.Height, cell.Height)
                        r.Y = cell.Bottom - r.Height
                    Case DockStyle.Left
                        r.Width = Math.Min(e.Control.Width, cell.Width)
                    Case DockStyle.Right
                        r.Width = Math.Min(e.Control.Width, cell.Width)
                        r.X = cell.Right - r.Width
                    Case DockStyle.None
                        r.Size = e.Control.Size
                End Select
                Dim shown As Boolean = View = View.Details AndAlso cell.Top >= top AndAlso cell.Top < ClientSize.Height AndAlso cell.Width > 0
                If e.Control.Parent IsNot Me AndAlso e.Control.Parent IsNot Nothing Then r.Offset(-e.Control.Parent.Left, -e.Control.Parent.Top)
                If e.Control.Bounds <> r Then e.Control.Bounds = r
                If e.Control.Visible <> shown Then e.Control.Visible = shown
            Next
        End Sub

        Protected Overrides Sub WndProc(ByRef m As Message)
            MyBase.WndProc(m)
            Const WM_PAINT As Integer = &HF
            If m.Msg = WM_PAINT Then PlaceControls()
        End Sub

        Protected Overrides Sub OnResize(e As EventArgs)
            MyBase.OnResize(e)
            PlaceControls()
        End Sub

        Protected Overrides Sub OnColumnWidthChanged(e As ColumnWidthChangedEventArgs)
            MyBase.OnColumnWidthChanged(e)
            PlaceControls()
        End Sub

        Protected Overrides Sub OnColumnReordered(e As ColumnReorderedEventArgs)
            MyBase.OnColumnReordered(e)
            BeginInvoke(New MethodInvoker(AddressOf PlaceControls))
        End Sub

        Private Sub _follow_Tick(sender As Object, e As EventArgs) Handles _follow.Tick
            PlaceControls()
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then _follow.Dispose()
            MyBase.Dispose(disposing)
        End Sub

    End Class

End Namespace
