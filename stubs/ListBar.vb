' Stand-in for the vbAccelerator ListBar control (vbAccelerator.Components.ListBarControl).
' A plain stand-in, not the real library: it keeps only the members this project calls. It draws
' each group as a header row with its items below, highlights the selected item, and raises
' ItemClicked when an item is clicked with the left mouse button. No images or tooltips.

Namespace Global.vbAccelerator.Components.ListBarControl

    ''' <summary>
    ''' The stub's groups and their items are flattened into one list of rows, rebuilt on every
    ''' paint and every click, so row i spans y from i * RowHeight to (i + 1) * RowHeight with no
    ''' scrolling. Every Add on either collection invalidates the owner, so a new row shows on the
    ''' next paint. A left click picks a row by integer division. For example, a 13-pixel font gives
    ''' RowHeight 23, and a click at y = 50 gives index 2, the second item of the first group.
    ''' Header rows and clicks below the last row change nothing.
    ''' </summary>
    Public Class ListBar
        Inherits UserControl

        Private ReadOnly _groups As ListBarGroupCollection
        Private _selectedItem As ListBarItem

        Public Event ItemClicked(ByVal sender As Object, ByVal e As ItemClickedEventArgs)

        Public Sub New()
            _groups = New ListBarGroupCollection(Me)
            Me.DoubleBuffered = True
            Me.ResizeRedraw = True
        End Sub

        Public ReadOnly Property Groups() As ListBarGroupCollection
            Get
                Return _groups
            End Get
        End Property

        Private ReadOnly Property RowHeight() As Integer
            Get
                Return Me.Font.Height + 10
            End Get
        End Property

        ' One entry per row, top to bottom: a ListBarGroup (header row) or a ListBarItem.
        Private Function GetRows() As List(Of Object)
            Dim rows As New List(Of Object)
            For Each group As ListBarGroup In _groups.List
                rows.Add(group)
                For Each item As ListBarItem In group.Items.List
                    rows.Add(item)
                Next
            Next
            Return rows
        End Function

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim rows As List(Of Object) = GetRows()
            Dim textColor As Color = If(Me.Enabled, Me.ForeColor, SystemColors.GrayText)
            Using boldFont As New Font(Me.Font, FontStyle.Bold)
                For i As Integer = 0 To rows.Count - 1
                    Dim rect As New Rectangle(0, i * RowHeight, Me.ClientSize.Width, RowHeight)
                    If TypeOf rows(i) Is ListBarGroup Then
                        e.Graphics.FillRectangle(SystemBrushes.ControlDark, rect)
                        rect.Inflate(-6, 0)
                        TextRenderer.DrawText(e.Graphics, CType(rows(i), ListBarGroup).Caption, boldFont, rect, _
                            If(Me.Enabled, SystemColors.ControlLightLight, SystemColors.GrayText), _
                            TextFormatFlags.VerticalCenter Or TextFormatFlags.EndEllipsis)
                    Else
                        Dim itemColor As Color = textColor
                        If rows(i) Is _selectedItem Then
                            e.Graphics.FillRectangle(SystemBrushes.Highlight, rect)
                            If Me.Enabled Then itemColor = SystemColors.HighlightText
                        End If
                        rect.Inflate(-16, 0)
                        TextRenderer.DrawText(e.Graphics, CType(rows(i), ListBarItem).Caption, Me.Font, rect, itemColor, _
                            TextFormatFlags.VerticalCenter Or TextFormatFlags.EndEllipsis)
                    End If
                Next
            End Using
        End Sub

        Protected Overrides Sub OnMouseClick(ByVal e As MouseEventArgs)
            MyBase.OnMouseClick(e)
            If e.Button <> MouseButtons.Left OrElse e.Y < 0 Then Exit Sub
            Dim rows As List(Of Object) = GetRows()
            Dim index As Integer = e.Y \ RowHeight
            If index >= rows.Count OrElse Not TypeOf rows(index) Is ListBarItem Then Exit Sub
            _selectedItem = CType(rows(index), ListBarItem)
            Me.Invalidate()
            RaiseEvent ItemClicked(Me, New ItemClickedEventArgs(_selectedItem))
        End Sub

    End Class

    Public Class ItemClickedEventArgs
        Inherits EventArgs

        Private ReadOnly _item As ListBarItem

        Public Sub New(ByVal item As ListBarItem)
            _item = item
        End Sub

        Public ReadOnly Property Item() As ListBarItem
            Get
                Return _item
            End Get
        End Property
    End Class

    Public Class ListBarGroupCollection
        Private ReadOnly _owner As ListBar
        Friend ReadOnly List As New List(Of ListBarGroup)

        Friend Sub New(ByVal owner As ListBar)
            _owner = owner
        End Sub

        Public Function Add(ByVal caption As String) As ListBarGroup
            Dim group As New ListBarGroup(_owner, caption)
            List.Add(group)
            _owner.Invalidate()
            Return group
        End Function

        Public ReadOnly Property Count() As Integer
            Get
                Return List.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As ListBarGroup
            Get
                Return List(index)
            End Get
        End Property
    End Class

    Public Class ListBarGroup
        Private ReadOnly _items As ListBarItemCollection

        Friend Sub New(ByVal owner As ListBar, ByVal caption As String)
            Me.Caption = caption
            _items = New ListBarItemCollection(owner)
        End Sub

        Public Property Caption As String

        Public ReadOnly Property Items() As ListBarItemCollection
            Get
                Return _items
            End Get
        End Property
    End Class

    Public Class ListBarItemCollection
        Private ReadOnly _owner As ListBar
        Friend ReadOnly List As New List(Of ListBarItem)

        Friend Sub New(ByVal owner As ListBar)
            _owner = owner
        End Sub

        Public Function Add(ByVal caption As String) As ListBarItem
            Dim item As New ListBarItem(caption)
            List.Add(item)
            _owner.Invalidate()
            Return item
        End Function

        Public ReadOnly Property Count() As Integer
            Get
                Return List.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As ListBarItem
            Get
                Return List(index)
            End Get
        End Property
    End Class

    Public Class ListBarItem
        Friend Sub New(ByVal caption As String)
            Me.Caption = caption
        End Sub

        Public Property Caption As String
        Public Property Tag As Object
    End Class

End Namespace
