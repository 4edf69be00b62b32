' Replaces the maker's helper library W10MPCL, which can't be had: DPI scaling, the list filter,
' the node context menu, help tips, toasts and the start-up form that Hosts Editor uses.
Imports DevComponents.AdvTree
Imports DevComponents.DotNetBar

Namespace W10MPCL

    Public Module DPI
        Private screenScale As Single

        ''' <summary>The screen's DPI over 96: 1 at 96 DPI. Read from the screen once.</summary>
        Friend Function ScaleFactor() As Single
            If screenScale = 0 Then
                Using g As Graphics = Graphics.FromHwnd(IntPtr.Zero)
                    screenScale = g.DpiX / 96.0F
                End Using
            End If
            Return screenScale
        End Function

        Public Sub SetAdvTreeColumnWidth(tree As AdvTree)
            For Each column As ColumnHeader In tree.Columns
                column.Width.Absolute = CInt(column.Width.Absolute * ScaleFactor())
            Next
        End Sub

        Public Sub SetAdvTreeNodeSpacing(tree As AdvTree)
            tree.NodeSpacing = CInt(tree.NodeSpacing * ScaleFactor())
        End Sub

        Public Sub SetAdvTreeNodeHeight(node As Node)
            node.Height = CInt(node.Height * ScaleFactor())
        End Sub
    End Module

    Public Module FormSetting
        ''' <summary>Scales the form's font, and every font set apart from its parent's, by DPI.</summary>
        Public Sub SetFormAllControlsFontSize(form As Form)
            Dim factor As Single = ScaleFactor()
            If factor = 1 Then Return
            form.Font = New Font(form.Font.FontFamily, form.Font.Size * factor, form.Font.Style)
            ScaleOwnFonts(form, factor)
        End Sub

        Private Sub ScaleOwnFonts(parent As Control, factor As Single)
            For Each child As Control In parent.Controls
                If child.Font IsNot parent.Font Then child.Font = New Font(child.Font.FontFamily, child.Font.Size * factor, child.Font.Style)
                ScaleOwnFonts(child, factor)
            Next
        End Sub
    End Module

    Public Module SetDotNetBar
        ''' <summary>Gives the symbols of all items in the form's item panels one colour.</summary>
        Public Sub SetSymbolIconColor(parent As Control)
            For Each child As Control In parent.Controls
                If TypeOf child Is ItemPanel Then SetItemsSymbolColor(CType(child, ItemPanel).Items)
                SetSymbolIconColor(child)
            Next
        End Sub

        Private Sub SetItemsSymbolColor(items As SubItemsCollection)
            For Each item As BaseItem In items
                If TypeOf item Is ButtonItem Then CType(item, ButtonItem).SymbolColor = SystemColors.Highlight
                SetItemsSymbolColor(item.SubItems)
            Next
        End Sub

        ''' <summary>Shows the text over the form for that time, without blocking, then removes it.</summary>
        Public Sub ToastNotification(owner As Control, text As String, milliseconds As Integer, position As eToastPosition)
            Dim toast As New Label With {.Text = text, .AutoSize = True, .BackColor = Color.DimGray, .ForeColor = Color.White,
                                         .Padding = New Padding(12), .MaximumSize = New Size(owner.ClientSize.Width * 2 \ 3, 0)}
            owner.Controls.Add(toast)
            ' MiddleCenter, the one position used, centres the toast.
            toast.Location = New Point((owner.ClientSize.Width - toast.Width) \ 2, (owner.ClientSize.Height - toast.Height) \ 2)
            toast.BringToFront()
            Dim timer As New Timer With {.Interval = milliseconds}
            AddHandler timer.Tick,
                Sub()
                    timer.Dispose()
                    toast.Dispose()
                End Sub
            timer.Start()
        End Sub
    End Module

    Public Module MyClsIcon
        ''' <summary>Windows' system icons have no source here: a blank image of the size scaled by DPI.</summary>
        Public Function GetSystemImageresDLLImageByDPI(index As Integer, size As Integer) As Image
            Dim scaled As Integer = CInt(size * ScaleFactor())
            Return New Bitmap(scaled, scaled)
        End Function
    End Module

    Public Module SetAdvTree
        ''' <summary>
        ''' Shows only the nodes whose text in any of the columns contains text, ignoring case, or
        ''' all nodes when text is empty. Returns how many are shown.
        ''' </summary>
        Public Function Filter(tree As AdvTree, text As String, columns As Integer()) As String
            For Each node As Node In tree.Nodes
                node.Visible = text = "" OrElse columns.Any(Function(i) i < node.Cells.Count AndAlso node.Cells(i).Text.IndexOf(text, StringComparison.OrdinalIgnoreCase) >= 0)
            Next
            Return GetVisibleNodeCount(tree.Nodes).ToString
        End Function

        Public Function GetVisibleNodeCount(nodes As IEnumerable(Of Node)) As Integer
            Return nodes.Count(Function(node) node.Visible)
        End Function

        Public Function GetCheckedVisibleNodeCount(nodes As IEnumerable(Of Node)) As Integer
            Return nodes.Count(Function(node) node.Visible AndAlso node.Checked)
        End Function

        Public Function GetVisibleSelectedNodeCount(selectedNodes As IEnumerable(Of Node)) As Integer
            Return GetVisibleNodeCount(selectedNodes)
        End Function
    End Module

    ''' <summary>A context menu on the tree's nodes with the given items of the item panel.</summary>
    Public Class CreateDevContextMenu
        Private ReadOnly tree As AdvTree
        Private ReadOnly items As ButtonItem()

        Public Sub New(tree As AdvTree, itemPanel As ItemPanel, menuOwner As Object, items As ButtonItem())
            Me.tree = tree
            Me.items = items
        End Sub

        ''' <summary>
        ''' A right click on a node selects it (the tree does) and opens the items as they stand
        ''' then; choosing one raises that item's Click.
        ''' </summary>
        Public Sub ContextMenuFromItemPanelForAdvTreeNode()
            Dim menu As New ContextMenuStrip
            AddHandler menu.Opening,
                Sub(sender As Object, e As System.ComponentModel.CancelEventArgs)
                    menu.Items.Clear()
                    For Each item As ButtonItem In items
                        menu.Items.Add(item.CreateMenuItem())
                    Next
                    e.Cancel = tree.SelectedNode Is Nothing
                End Sub
            tree.ContextMenuStrip = menu
        End Sub
    End Class

    Public Module ShowHelpTip
        ''' <summary>Gives the help balloon the information icon as it opens.</summary>
        Public Sub BalloonTip_BalloonDisplaying(sender As Object, e As EventArgs)
            CType(sender, BalloonTip).CaptionIcon = ToolTipIcon.Info
        End Sub
    End Module

    ''' <summary>A small form saying that the program is starting.</summary>
    Public Class frmInitializing
        Inherits Form

        Public Sub New()
            FormBorderStyle = FormBorderStyle.None
            StartPosition = FormStartPosition.CenterScreen
            ShowInTaskbar = False
            ClientSize = New Size(300, 70)
            Controls.Add(New Label With {.Text = "Starting " & appTitle & "...", .Dock = DockStyle.Fill,
                                         .TextAlign = ContentAlignment.MiddleCenter, .BorderStyle = BorderStyle.FixedSingle})
        End Sub
    End Class

End Namespace
