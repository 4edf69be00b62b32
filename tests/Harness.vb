Imports System.Reflection
Imports DevComponents.AdvTree
Imports HostsEditor

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>frmMain without its Load, which would run the start-up checks and end the process.</summary>
Public Class TestMain
    Inherits frmMain

    Protected Overrides Sub OnLoad(e As EventArgs)
    End Sub
End Class

Public Module Harness
    ''' <summary>
    ''' Points the hosts file at a file of the test's own, shows frmMain and does what its Load
    ''' does after the start-up checks.
    ''' </summary>
    Public Function Open(hostsText As String) As TestMain
        Dim folder As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(folder)
        W10MPCL.hostsFile = Path.Combine(folder, "hosts")
        File.WriteAllText(W10MPCL.hostsFile, hostsText)
        Dim form As New TestMain
        form.Show()
        frmPermitListOnly.o_frmMain = form
        Dim cmNode As New W10MPCL.CreateDevContextMenu(form.atHostEditor, form.ipHost, Nothing, {form.biOpenHost, form.biVerify, form.biEdit, form.biRemove})
        cmNode.ContextMenuFromItemPanelForAdvTreeNode()
        form.ReadHostsFile()
        form.SetControlStatus()
        Application.DoEvents()
        Return form
    End Function

    Public Function Rows(form As frmMain) As String()
        Return form.atHostEditor.Nodes.Select(Function(n) String.Join("|", n.Cells.Select(Function(c) c.Text))).ToArray()
    End Function

    Public Function Row(form As frmMain, host As String) As Node
        Return form.atHostEditor.Nodes.Single(Function(n) n.Text = host)
    End Function

    ''' <summary>Calls a control's protected On... method, as the mouse or keyboard would.</summary>
    Public Sub Raise(control As Control, method As String, e As EventArgs)
        GetType(Control).GetMethod(method, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(control, {e})
        Application.DoEvents()
    End Sub

    Public Sub Click(control As Control, button As MouseButtons, point As Point)
        Raise(control, "OnMouseDown", New MouseEventArgs(button, 1, point.X, point.Y, 0))
    End Sub

    ''' <summary>Types text into the tree's open edit box and presses Enter.</summary>
    Public Sub CommitEdit(tree As AdvTree, text As String)
        Dim box As TextBox = tree.Controls.OfType(Of TextBox)().Single()
        box.Text = text
        Raise(box, "OnKeyDown", New KeyEventArgs(Keys.Enter))
    End Sub

    Public Function Middle(bounds As Rectangle) As Point
        Return New Point(bounds.X + bounds.Width \ 2, bounds.Y + bounds.Height \ 2)
    End Function

    ''' <summary>Runs action on the dialog of type T (or of the type named) once it is shown, from inside its modal loop.</summary>
    Public Sub WhenShown(Of T As Form)(action As Action(Of T), Optional typeName As String = Nothing)
        Dim timer As New Timer With {.Interval = 50}
        AddHandler timer.Tick,
            Sub()
                Dim dialog As T = Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(f) f.Visible AndAlso (typeName Is Nothing OrElse f.GetType().Name = typeName))
                If dialog Is Nothing Then Return
                timer.Dispose()
                action(dialog)
            End Sub
        timer.Start()
    End Sub

    ''' <summary>Runs save while another writer holds the hosts file; returns the caption of the message box it shows.</summary>
    Public Function MessageWhileLocked(save As Action) As String
        Dim caption As String = Nothing
        Using lock As New FileStream(W10MPCL.hostsFile, FileMode.Open, FileAccess.ReadWrite, FileShare.None)
            WhenShown(Of Form)(Sub(box)
                                   caption = box.Text
                                   box.Close()
                               End Sub, "MessageBoxForm")
            save()
        End Using
        Return caption
    End Function

    Public Sub WaitUntil(condition As Func(Of Boolean))
        Dim deadline As Date = Date.Now.AddSeconds(10)
        Do Until condition() OrElse Date.Now > deadline
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
    End Sub
End Module
