' Stand-in for the DevComponents AdvTree control: a list of nodes shown as rows under column
' headers, with check boxes, images, selection and in-place editing of cells, on
' System.Windows.Forms. Styling members only hold their values.
Imports System.ComponentModel
Imports DevComponents.DotNetBar

Namespace DevComponents.AdvTree

    Public Class ColumnWidth
        Public Property Absolute As Integer
    End Class

    Public Class ColumnHeader
        Inherits Component

        Public Property Name As String
        Public Property Text As String
        Public ReadOnly Property Width As New ColumnWidth
    End Class

    Public Class NodeConnector
        Public Property LineColor As Color
    End Class

    Public Class Cell
        Private cellText As String
        Friend Owner As Node

        Public Sub New(text As String)
            cellText = text
        End Sub

        Public Property Text As String
            Get
                Return cellText
            End Get
            Set(value As String)
                cellText = value
                If Owner IsNot Nothing AndAlso Owner.TreeControl IsNot Nothing Then Owner.TreeControl.Invalidate()
            End Set
        End Property

        Public ReadOnly Property Parent As Node
            Get
                Return Owner
            End Get
        End Property

        ''' <summary>Where the cell stands in the tree control, as last laid out.</summary>
        Public Property Bounds As Rectangle

        Public ReadOnly Property ColumnHeader As ColumnHeader
            Get
                If Owner Is Nothing OrElse Owner.TreeControl Is Nothing Then Return Nothing
                Dim index As Integer = Owner.Cells.IndexOf(Me)
                If index >= Owner.TreeControl.Columns.Count Then Return Nothing
                Return Owner.TreeControl.Columns(index)
            End Get
        End Property
    End Class

    Public Class CellCollection
        Inherits Collection(Of Cell)

        Private ReadOnly owner As Node

        Friend Sub New(owner As Node)
            Me.owner = owner
        End Sub

        Protected Overrides Sub InsertItem(index As Integer, item As Cell)
            item.Owner = owner
            MyBase.InsertItem(index, item)
        End Sub
    End Class

    ''' <summary>
    ''' Nodes in this stub hold no child nodes, so the tree is one flat list of rows, unlike
    ''' AdvTree, whose nodes nest under one another and expand and collapse.
    ''' </summary>
    Public Class Node
        Private nodeChecked As Boolean
        Private nodeImage As Image
        Private nodeVisible As Boolean = True
        Friend Tree As AdvTree
        Friend RowBounds As Rectangle

        Public ReadOnly Property Cells As CellCollection
        Public Property CheckBoxVisible As Boolean
        Public Property Height As Integer = 20

        Public Sub New(text As String)
            Cells = New CellCollection(Me)
            Cells.Add(New Cell(text))
        End Sub

        Public ReadOnly Property TreeControl As AdvTree
            Get
                Return Tree
            End Get
        End Property

        Public Property Text As String
            Get
                Return Cells(0).Text
            End Get
            Set(value As String)
                Cells(0).Text = value
            End Set
        End Property

        ''' <summary>Setting it raises the tree's AfterCheck when the value changes.</summary>
        Public Property Checked As Boolean
            Get
                Return nodeChecked
            End Get
            Set(value As Boolean)
                If nodeChecked = value Then Return
                nodeChecked = value
                If Tree IsNot Nothing Then Tree.OnAfterCheck(New AdvTreeCellEventArgs(Cells(0)))
            End Set
        End Property

        Public Property Image As Image
            Get
                Return nodeImage
            End Get
            Set(value As Image)
                nodeImage = value
                If Tree IsNot Nothing Then Tree.Invalidate()
            End Set
        End Property

        Public Property Visible As Boolean
            Get
                Return nodeVisible
            End Get
            Set(value As Boolean)
                nodeVisible = value
                If Tree IsNot Nothing Then Tree.Invalidate()
            End Set
        End Property

        Public Sub Remove()
            If Tree IsNot Nothing Then Tree.Nodes.Remove(Me)
        End Sub

        Public Sub BeginEdit()
            BeginEdit(0)
        End Sub

        Public Sub BeginEdit(columnIndex As Integer)
            Tree.EditCell(Cells(columnIndex))
        End Sub
    End Class

    Public Class NodeCollection
        Inherits Collection(Of Node)

        Private ReadOnly owner As AdvTree

        Friend Sub New(owner As AdvTree)
            Me.owner = owner
        End Sub

        Protected Overrides Sub InsertItem(index As Integer, item As Node)
            item.Tree = owner
            MyBase.InsertItem(index, item)
            owner.Invalidate()
        End Sub

        Protected Overrides Sub RemoveItem(index As Integer)
            Dim node As Node = Me(index)
            node.Tree = Nothing
            MyBase.RemoveItem(index)
            owner.NodeRemoved(node)
        End Sub

        Protected Overrides Sub ClearItems()
            For Each node As Node In Me
                node.Tree = Nothing
            Next
            MyBase.ClearItems()
            owner.NodeRemoved(Nothing)
        End Sub
    End Class

    Public Class AdvTreeCellEventArgs
        Inherits EventArgs

        Public ReadOnly Property Cell As Cell

        Public Sub New(cell As Cell)
            Me.Cell = cell
        End Sub
    End Class

    Public Class CellEditEventArgs
        Inherits EventArgs

        Public ReadOnly Property Cell As Cell
        Public ReadOnly Property NewText As String
        Public Property Cancel As Boolean

        Public Sub New(cell As Cell, newText As String)
            Me.Cell = cell
            Me.NewText = newText
        End Sub
    End Class

    Public Class TreeNodeMouseEventArgs
        Inherits MouseEventArgs

        Public ReadOnly Property Node As Node

        Public Sub New(node As Node, e As MouseEventArgs)
            MyBase.New(e.Button, e.Clicks, e.X, e.Y, e.Delta)
            Me.Node = node
        End Sub
    End Class

    ''' <summary>
    ''' Shows its Columns as headers and each visible node as a row: its check box, its image and
    ''' the text of each cell under its column.
    ''' </summary>
    Public Class AdvTree
        Inherits ScrollableControl
        Implements ISupportInitialize

        Private selected As Node
        Private editBox As TextBox
        Private editingCell As Cell

        Public ReadOnly Property Columns As New List(Of ColumnHeader)
        Public ReadOnly Property Styles As New List(Of ElementStyle)
        Public ReadOnly Property BackgroundStyle As New ElementStyle
        Public ReadOnly Property Nodes As NodeCollection
        ''' <summary>
        ''' In this stub this is only held: a double-click raises NodeDoubleClick and never expands
        ''' or collapses a node. In AdvTree, this setting makes a double-click toggle the node's
        ''' expanded state.
        ''' </summary>
        Public Property DoubleClickTogglesNode As Boolean
        ''' <summary>
        ''' In this stub this is only held, so rows can't be dragged at all. In AdvTree, this
        ''' setting turns drag and drop of nodes with the mouse on or off.
        ''' </summary>
        Public Property DragDropEnabled As Boolean
        Public Property DragDropNodeCopyEnabled As Boolean
        Public Property ExpandWidth As Integer
        Public Property GridColumnLines As Boolean
        Public Property LicenseKey As String
        Public Property NodesConnector As NodeConnector
        Public Property NodeStyle As ElementStyle
        Public Property PathSeparator As String
        Public Property NodeSpacing As Integer = 3

        Public Event AfterCheck As EventHandler(Of AdvTreeCellEventArgs)
        Public Event SelectedIndexChanged As EventHandler
        Public Event BeforeCellEdit As EventHandler(Of CellEditEventArgs)
        Public Event AfterCellEditComplete As EventHandler(Of CellEditEventArgs)
        Public Event NodeDoubleClick As EventHandler(Of TreeNodeMouseEventArgs)

        Public Sub New()
            Nodes = New NodeCollection(Me)
            AutoScroll = True
            SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw Or ControlStyles.Selectable, True)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        Public Property SelectedNode As Node
            Get
                Return selected
            End Get
            Set(value As Node)
                If value Is selected Then Return
                selected = value
                Invalidate()
                RaiseEvent SelectedIndexChanged(Me, EventArgs.Empty)
            End Set
        End Property

        ''' <summary>
        ''' Holds at most the one SelectedNode, because this stub has no multiple selection, unlike
        ''' AdvTree, which can select several nodes at once.
        ''' </summary>
        Public ReadOnly Property SelectedNodes As List(Of Node)
            Get
                Dim list As New List(Of Node)
                If selected IsNot Nothing Then list.Add(selected)
                Return list
            End Get
        End Property

        ''' <summary>A new list each time, so a caller may remove nodes while it loops.</summary>
        Public ReadOnly Property CheckedNodes As List(Of Node)
            Get
                Dim list As New List(Of Node)
                For Each node As Node In Nodes
                    If node.Checked Then list.Add(node)
                Next
                Return list
            End Get
        End Property

        Friend Sub OnAfterCheck(e As AdvTreeCellEventArgs)
            Invalidate()
            RaiseEvent AfterCheck(Me, e)
        End Sub

        Friend Sub NodeRemoved(node As Node)
            If editingCell IsNot Nothing AndAlso (node Is Nothing OrElse editingCell.Parent Is node) Then EndEdit(False)
            If selected IsNot Nothing AndAlso (node Is Nothing OrElse selected Is node) Then SelectedNode = Nothing
            Invalidate()
        End Sub

        Private Function HeaderHeight() As Integer
            Return Font.Height + 8
        End Function

        Private Function CheckBoxBounds(node As Node) As Rectangle
            Return New Rectangle(node.RowBounds.X + 4, node.RowBounds.Y + (node.RowBounds.Height - 13) \ 2, 13, 13)
        End Function

        ''' <summary>Places the rows and cells of the visible nodes, scrolled.</summary>
        Private Sub LayoutNodes()
            Dim y As Integer = HeaderHeight() + AutoScrollPosition.Y
            Dim width As Integer = 0
            For Each column As ColumnHeader In Columns
                width += column.Width.Absolute
            Next
            For Each node As Node In Nodes
                If Not node.Visible Then
                    node.RowBounds = Rectangle.Empty
                    For Each cell As Cell In node.Cells
                        cell.Bounds = Rectangle.Empty
                    Next
                    Continue For
                End If
                node.RowBounds = New Rectangle(AutoScrollPosition.X, y, width, node.Height + NodeSpacing)
                Dim x As Integer = AutoScrollPosition.X
                For i As Integer = 0 To node.Cells.Count - 1
                    Dim cellWidth As Integer = If(i < Columns.Count, Columns(i).Width.Absolute, 0)
                    Dim indent As Integer = 0
                    If i = 0 Then
                        indent = 4 + If(node.CheckBoxVisible, 18, 0) + If(node.Image IsNot Nothing, node.Image.Width + 4, 0)
                    End If
                    node.Cells(i).Bounds = New Rectangle(x + indent, y, cellWidth - indent, node.RowBounds.Height)
                    x += cellWidth
                Next
                y += node.RowBounds.Height
            Next
            Dim size As New Size(width, y - AutoScrollPosition.Y)
            If AutoScrollMinSize <> size Then AutoScrollMinSize = size
        End Sub

        Public Function GetNodeAt(y As Integer) As Node
            LayoutNodes()
            If y < HeaderHeight() Then Return Nothing
            For Each node As Node In Nodes
                If node.Visible AndAlso y >= node.RowBounds.Top AndAlso y < node.RowBounds.Bottom Then Return node
            Next
            Return Nothing
        End Function

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            LayoutNodes()
            Dim g As Graphics = e.Graphics
            g.Clear(BackColor)
            Dim flags As TextFormatFlags = TextFormatFlags.VerticalCenter Or TextFormatFlags.EndEllipsis Or TextFormatFlags.NoPrefix
            For Each node As Node In Nodes
                If Not node.Visible Then Continue For
                Dim textColor As Color = ForeColor
                If node Is selected Then
                    g.FillRectangle(SystemBrushes.Highlight, node.RowBounds)
                    textColor = SystemColors.HighlightText
                End If
                If node.CheckBoxVisible Then
                    Dim box As Rectangle = CheckBoxBounds(node)
                    ControlPaint.DrawCheckBox(g, box, If(node.Checked, ButtonState.Checked, ButtonState.Normal))
                End If
                If node.Image IsNot Nothing Then
                    Dim x As Integer = node.Cells(0).Bounds.X - node.Image.Width - 4
                    g.DrawImage(node.Image, New Rectangle(x, node.RowBounds.Y + (node.RowBounds.Height - node.Image.Height) \ 2, node.Image.Width, node.Image.Height))
                End If
                For Each cell As Cell In node.Cells
                    TextRenderer.DrawText(g, cell.Text, Font, cell.Bounds, textColor, flags)
                Next
            Next
            Dim headerX As Integer = AutoScrollPosition.X
            g.FillRectangle(SystemBrushes.Control, 0, 0, Width, HeaderHeight())
            For Each column As ColumnHeader In Columns
                Dim header As New Rectangle(headerX, 0, column.Width.Absolute, HeaderHeight())
                g.DrawRectangle(SystemPens.ControlDark, header.X, header.Y, header.Width - 1, header.Height - 1)
                header.Inflate(-4, 0)
                TextRenderer.DrawText(g, column.Text, Font, header, SystemColors.ControlText, flags)
                headerX += column.Width.Absolute
            Next
            MyBase.OnPaint(e)
        End Sub

        Protected Overrides Sub OnScroll(se As ScrollEventArgs)
            MyBase.OnScroll(se)
            Invalidate()
        End Sub

        ''' <summary>A click on a node's check box toggles it; a click elsewhere on a row selects it.</summary>
        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            MyBase.OnMouseDown(e)
            Focus()
            Dim node As Node = GetNodeAt(e.Y)
            If node Is Nothing Then Return
            If e.Button = MouseButtons.Left AndAlso node.CheckBoxVisible AndAlso CheckBoxBounds(node).Contains(e.Location) Then
                node.Checked = Not node.Checked
            Else
                SelectedNode = node
            End If
        End Sub

        Protected Overrides Sub OnMouseDoubleClick(e As MouseEventArgs)
            MyBase.OnMouseDoubleClick(e)
            Dim node As Node = GetNodeAt(e.Y)
            If node IsNot Nothing Then RaiseEvent NodeDoubleClick(Me, New TreeNodeMouseEventArgs(node, e))
        End Sub

        ''' <summary>
        ''' Raises BeforeCellEdit, then opens a text box over the cell. Enter or leaving the box
        ''' commits; Esc cancels.
        ''' </summary>
        Friend Sub EditCell(cell As Cell)
            EndEdit(True)
            Dim e As New CellEditEventArgs(cell, cell.Text)
            RaiseEvent BeforeCellEdit(Me, e)
            If e.Cancel OrElse cell.Parent Is Nothing OrElse cell.Parent.Tree IsNot Me Then Return
            LayoutNodes()
            editingCell = cell
            editBox = New TextBox With {.Text = cell.Text, .Bounds = cell.Bounds, .Font = Font}
            AddHandler editBox.KeyDown, AddressOf EditBox_KeyDown
            AddHandler editBox.Leave, Sub() EndEdit(True)
            Controls.Add(editBox)
            editBox.Focus()
            editBox.SelectAll()
        End Sub

        Private Sub EditBox_KeyDown(sender As Object, e As KeyEventArgs)
            If e.KeyCode = Keys.Enter OrElse e.KeyCode = Keys.Escape Then
                e.SuppressKeyPress = True
                EndEdit(e.KeyCode = Keys.Enter)
            End If
        End Sub

        ''' <summary>On commit the cell's Text is set first, then AfterCellEditComplete is raised.</summary>
        Private Sub EndEdit(commit As Boolean)
            Dim box As TextBox = editBox
            Dim cell As Cell = editingCell
            If box Is Nothing Then Return
            editBox = Nothing
            editingCell = Nothing
            Dim newText As String = box.Text
            Controls.Remove(box)
            box.Dispose()
            If commit Then
                cell.Text = newText
                RaiseEvent AfterCellEditComplete(Me, New CellEditEventArgs(cell, newText))
            End If
        End Sub
    End Class

End Namespace
