' Loads the hosts file into a three-column tree: hostname as node text, cell 1 holding the IP, and
' cell 2 holding a status. The user can add, edit, remove, verify and save entries, and saving
' writes the tree back to the file. Load translates the UI, checks the start conditions, creates a
' missing hosts file and then calls ReadHostsFile, which classifies each line and may ping it.
' Cell edits go through BeforeCellEdit and AfterCellEditComplete, which validate, reject
' duplicates, then ping or resolve. Status is kept as translated text, so every status comparison
' goes through GetEnumHostStausLanguae, and SetControlStatus recomputes button states after each
' change.
Imports System.IO
Imports W10MPCL
Imports DevComponents.AdvTree

Namespace HostsEditor
Public Class frmMain
    ''' <summary>
    ''' Set while cbiCheckAll changes every node, so AfterCheck skips its per-node refresh and
    ''' SetControlStatus runs once at the end.
    ''' </summary>
    Private checkingAll As Boolean
    ''' <summary>
    ''' Status icons are loaded once when the form is built, at size 16; SetImages assigns them by
    ''' matching a node's status text.
    ''' </summary>
    Private imgBlocked As Image = MyClsIcon.GetSystemImageresDLLImageByDPI(207, 16)
    Private imgAccessible As Image = MyClsIcon.GetSystemImageresDLLImageByDPI(227, 16)
    Private imgUnavailable As Image = MyClsIcon.GetSystemImageresDLLImageByDPI(259, 16)
    Private imgUnknown As Image = MyClsIcon.GetSystemImageresDLLImageByDPI(94, 16)
    ''' <summary>
    ''' IP cell text captured when an IP edit begins, so AfterCellEditComplete pings again only when
    ''' the value actually changed.
    ''' </summary>
    Private oldIP As String
    ''' <summary>
    ''' These strings are the English defaults; MultiLanguage replaces them for other languages. The
    ''' four status strings below are the exact texts stored in cell 2 and compared against later.
    ''' </summary>
    Dim strHelp As String = "Punch holes in a server's firewall, it can allow a client computer that is outside the firewall setup to access the programs on the server computer as if the client were inside the same network as the server."
    Dim str4 As String = "This editor can make your PC secure, the hosts file can prevent some malicious websites, you can even block it for some trusted websites."
    Dim strNoInternet As String = "Your internet connection is not available, if you want to verify IP address, you need internet connection."
    Dim strSaved As String = "The hosts file is successfully saved."
    Dim strHostExists As String = "This hostname was already added to the list."
    Dim strBlocked As String = "Blocked"
    Dim strAccessible As String = "Accessible"
    Dim strUnavailable As String = "Unavailable"
    Dim strUnknown As String = "Unknown"

    ''' <summary>
    ''' Only the member names are used, through ToString, as keys for GetEnumHostStausLanguae; nodes
    ''' never store these values directly.
    ''' </summary>
    Public Enum EnumHostStaus
        Blocked
        Accessible
        Unavailable
        Unknown
    End Enum

    ''' <summary>
    ''' The scaling factor reaches DotNetBar's Dpi helper before base scaling runs, and that
    ''' library's automatic image scaling is turned off.
    ''' </summary>
    Protected Overrides Sub ScaleControl(ByVal factor As SizeF, ByVal specified As System.Windows.Forms.BoundsSpecified)
        DevComponents.DotNetBar.Dpi.SetScaling(factor)
        DevComponents.DotNetBar.Dpi.AutoScaleImages = False
        MyBase.ScaleControl(factor, specified)
    End Sub

    Private Sub frmMain_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The initializing form is owned by this form; DoEvents lets it paint before the slow
        ' checks and the file read block the UI thread.
        Dim frm As New frmInitializing
        frm.Show(Me)
        Application.DoEvents()

        ' This must run before the title is built and before ReadHostsFile. The title uses the
        ' translated appTitle, and node status cells are filled with the translated strBlocked to
        ' strUnknown.
        MultiLanguage()

        Text = appTitle & " - " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor

        ' End stops the process at once. OrElse short-circuits, so once one check fails the later
        ' checks, including the password prompt, are not run.
        If Not WindowsVersionOK() OrElse InstanceRunning.InstanceRunning() OrElse Not RegisteredAndPasswordOK(Me) Then
            End
        End If
        SetDPIScale()

        frmPermitListOnly.o_frmMain = Me

        Dim nodeItems As DevComponents.DotNetBar.ButtonItem() = {biOpenHost, biVerify, biEdit, biRemove}
        Dim cmNode As New CreateDevContextMenu(atHostEditor, ipHost, Nothing, nodeItems)
        cmNode.ContextMenuFromItemPanelForAdvTreeNode()

        ' The caption is the text after the first hyphen in appTitle, so appTitle must contain
        ' one; for example "A - B" gives "B".
        BalloonTip1.SetBalloonCaption(sbHelp, appTitle.Split("-")(1).Trim)
        BalloonTip1.SetBalloonText(sbHelp, strHelp)
        AddHandler BalloonTip1.BalloonDisplaying, AddressOf ShowHelpTip.BalloonTip_BalloonDisplaying

        'Create hosts file.
        If Not File.Exists(hostsFile) Then
            ' File.Create returns an open stream. It is closed after the file is visible so that
            ' ReadHostsFile can open the file for reading.
            Dim fs As FileStream = File.Create(hostsFile)
            Do Until File.Exists(hostsFile)
                Application.DoEvents()
            Loop
            fs.Close()
        End If

        ' The message is only informational; loading continues and the pings in ReadHostsFile
        ' still run.
        If IsInternetConnected() = False Then
            MessageBox.Show(strNoInternet, appTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

        ReadHostsFile()
        SetControlStatus()

        frm.Close()
        Me.Opacity = 100
    End Sub

    Private Sub MultiLanguage()
        ' In English the default field values and designer texts stay as they are.
        If W10MPCL.MultiLanguage.CurrentLanguage <> W10MPCL.MultiLanguage.LanguageType.English.ToString Then
            appTitle = W10MPCL.MultiLanguage.AssemblyTitleUpdateLangText(1996)
            W10MPCL.MultiLanguage.ComponentUpdateLangText(PanelEx1, 447)
            W10MPCL.MultiLanguage.ComponentUpdateLangText(chHost, 2705)
            W10MPCL.MultiLanguage.ComponentUpdateLangText(chStatus, 413)
            W10MPCL.MultiLanguage.ComponentUpdateLangText(biAddHost, 87)
            W10MPCL.MultiLanguage.ComponentUpdateLangText(biAddPermitted, 448)
            W10MPCL.MultiLanguage.ComponentUpdateLangText(biAddBlocked, 449)
            W10MPCL.MultiLanguage.ComponentUpdateLangText(biOpenHost, 450)
            W10MPCL.MultiLanguage.ComponentUpdateLangText(biVerify, 451)
            W10MPCL.MultiLanguage.ComponentUpdateLangText(biVerifySelected, 452)
            W10MPCL.MultiLanguage.ComponentUpdateLangText(biVerifyAllUnknown, 453)
            W10MPCL.MultiLanguage.ComponentUpdateLangText(biEdit, 122)
            W10MPCL.MultiLanguage.ComponentUpdateLangText(biRemove, 45)
            W10MPCL.MultiLanguage.ComponentUpdateLangText(biSaveHosts, 456)
            W10MPCL.MultiLanguage.ComponentUpdateLangText(biHostsFile, 2926)
            W10MPCL.MultiLanguage.ComponentUpdateLangText(btnXPermit, 457)
            W10MPCL.MultiLanguage.ComponentUpdateLangText(cbiCheckAll, 1390)
            W10MPCL.MultiLanguage.TextBoxXWatermarkUpdateLangText(tbxFind, 870)
            ' Each string field gets the translated text for the given number; the status strings
            ' must be set here before any node status is written.
            W10MPCL.MultiLanguage.StringUpdateLangText(strHelp, 458)
            W10MPCL.MultiLanguage.StringUpdateLangText(str4, 460)
            W10MPCL.MultiLanguage.StringUpdateLangText(strNoInternet, 461)
            W10MPCL.MultiLanguage.StringUpdateLangText(strSaved, 462)
            W10MPCL.MultiLanguage.StringUpdateLangText(strHostExists, 463)
            W10MPCL.MultiLanguage.StringUpdateLangText(strBlocked, 1741)
            W10MPCL.MultiLanguage.StringUpdateLangText(strAccessible, 2704)
            W10MPCL.MultiLanguage.StringUpdateLangText(strUnavailable, 946)
            W10MPCL.MultiLanguage.StringUpdateLangText(strUnknown, 439)
        End If
    End Sub

    ''' <summary>
    ''' Maps an enum name to its translated display text; for example "Blocked" returns strBlocked.
    ''' Any other input returns "", which callers treat as no status.
    ''' </summary>
    Public Function GetEnumHostStausLanguae(ByVal Status As String) As String
        If Status = EnumHostStaus.Blocked.ToString Then
            Return strBlocked
        ElseIf Status = EnumHostStaus.Accessible.ToString Then
            Return strAccessible
        ElseIf Status = EnumHostStaus.Unavailable.ToString Then
            Return strUnavailable
        ElseIf Status = EnumHostStaus.Unknown.ToString Then
            Return strUnknown
        Else
            Return ""
        End If
    End Function

    Private Sub SetDPIScale()
        FormSetting.SetFormAllControlsFontSize(Me)
        DPI.SetAdvTreeColumnWidth(atHostEditor)
        DPI.SetAdvTreeNodeSpacing(atHostEditor)
        SetDotNetBar.SetSymbolIconColor(Me)
    End Sub

    ''' <summary>
    ''' Closing the main form ends the whole application.
    ''' </summary>
    Private Sub frmMain_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Application.Exit()
        Application.DoEvents()
        End
    End Sub

    ''' <summary>
    ''' Appends nodes to the tree without clearing it first, so callers that reload must clear the
    ''' tree. The file is read with the system default encoding.
    ''' </summary>
    Public Sub ReadHostsFile()
        Dim sr As New StreamReader(hostsFile, System.Text.Encoding.Default)
        If sr IsNot Nothing Then
            Do While sr.Peek >= 0
                Dim hostname As String = ""
                Dim ip As String = ""
                Dim str As String = ""
                Dim line As String = sr.ReadLine
                ' Blank lines and lines starting with "#" after trimming are skipped and produce
                ' no node.
                If line <> "" Then
                    line = line.Trim
                    If Not line.StartsWith("#") Then
                        Dim arr As String() = line.Split(" ")
                        If arr.Count = 1 Then
                            arr = line.Split(vbTab)
                        End If
                        If arr.Count > 1 Then
                            ip = arr(0).Trim
                            hostname = arr(arr.Count - 1).Trim

                            ' Node text is the hostname, cell 1 the IP, and cell 2 the status,
                            ' which starts empty.
                            Dim node As New Node(hostname)
                            node.Cells.Add(New Cell(ip))
                            node.Cells.Add(New Cell(""))
                            node.CheckBoxVisible = True

                            SetAdvTreeNodeHeight(node)
                            atHostEditor.Nodes.Add(node)

                            If hostname = "" OrElse ip = "" Then
                                str = GetEnumHostStausLanguae(EnumHostStaus.Unavailable.ToString)
                                ' Unusable entries are pre-checked, so a following Remove deletes
                                ' them together with any other checked nodes.
                                node.Checked = True
                            ElseIf IsDomain(hostname) Then
                                If IsIPAddress(ip) Then
                                    If ip = "0.0.0.0" Then
                                        str = GetEnumHostStausLanguae(EnumHostStaus.Blocked.ToString)
                                    Else
                                        ' Each ping runs synchronously while the file is read, so
                                        ' load time grows with the number of pingable entries.
                                        PingIP(node)
                                    End If
                                Else
                                    str = GetEnumHostStausLanguae(EnumHostStaus.Blocked.ToString)
                                End If
                            Else
                                str = GetEnumHostStausLanguae(EnumHostStaus.Unavailable.ToString)
                                node.Checked = True
                            End If
                            If str <> "" Then
                                node.Cells(2).Text = str
                                SetImages(node)
                            End If
                        End If
                    End If
                End If
                Application.DoEvents()
            Loop
            sr.Close()
        End If
    End Sub

    ''' <summary>
    ''' The file is rewritten from scratch. Only the three header lines and one "IP    host" line
    ''' per top-level node are kept, so comment lines read in earlier are not written back.
    ''' False when nothing could be written; a failed write is shown to the user.
    ''' </summary>
    Public Function WriteHostFile() As Boolean
        ' If the file cannot be deleted, a permission change is tried; if that also fails, False
        ' is returned without any message.
        If Not CanDeleteFileFolder(hostsFile) Then
            If Not ChangeFileDirPermission(hostsFile, False, True) Then
                Return False
            End If
        End If

        Try
            ' Append is False, so the file is truncated, and Using closes it even when a write
            ' throws.
            Using sw As New StreamWriter(hostsFile, False, System.Text.Encoding.Default)
                If sw IsNot Nothing Then
                    sw.WriteLine("# Copyright (c) 1993-2009 " & appTitle)
                    sw.WriteLine("#")
                    sw.WriteLine("# Localhost IP")
                    ' Only top-level nodes are written, as IP, four spaces, then hostname. A node
                    ' with an empty IP writes just the hostname, and ReadHostsFile later skips
                    ' that single-field line.
                    For Each item As Node In atHostEditor.Nodes
                        sw.WriteLine(item.Cells(1).Text & "    " & item.Text)
                    Next
                    sw.Close()
                End If
            End Using
        Catch ex As Exception
            MessageBox.Show(ex.Message, appTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
        Return True
    End Function

    Private Sub biAddPermitted_Click(sender As Object, e As EventArgs) Handles biAddPermitted.Click
        ' The new permitted entry starts with an empty IP and status; finishing the hostname edit
        ' runs HostToIP, which fills in both.
        Dim strData(2) As String
        strData(0) = "new host"
        strData(1) = ""
        strData(2) = ""
        Dim node As New Node(strData(0))
        node.Cells.Add(New Cell(strData(1)))
        node.Cells.Add(New Cell(strData(2)))
        node.CheckBoxVisible = True

        SetAdvTreeNodeHeight(node)
        atHostEditor.Nodes.Add(node)

        'Start editing cell.Text value.
        node.BeginEdit()

        SetControlStatus()
    End Sub

    Private Sub biAddBlocked_Click(sender As Object, e As EventArgs) Handles biAddBlocked.Click
        Dim strData(2) As String
        strData(0) = "new host"
        strData(1) = "0.0.0.0"
        strData(2) = GetEnumHostStausLanguae(EnumHostStaus.Blocked.ToString)
        Dim node As New Node(strData(0))
        node.Cells.Add(New Cell(strData(1)))
        node.Cells.Add(New Cell(strData(2)))
        node.CheckBoxVisible = True

        SetAdvTreeNodeHeight(node)
        atHostEditor.Nodes.Add(node)

        'Start editing cell.Text value.
        node.BeginEdit()

        SetControlStatus()
    End Sub

    Private Sub biRemove_Click(sender As Object, e As EventArgs) Handles biRemove.Click
        ' Removes by check state, not by selection.
        For Each node In atHostEditor.CheckedNodes
            node.Remove()
        Next

        SetControlStatus()
    End Sub

    Private Sub biVerifySelected_Click(sender As Object, e As EventArgs) Handles biVerifySelected.Click
        ' Assumes a selected node exists; SetControlStatus disables this button when nothing
        ' visible is selected.
        PingIP(atHostEditor.SelectedNode)
    End Sub

    Private Sub biVerifyAllUnknown_Click(sender As Object, e As EventArgs) Handles biVerifyAllUnknown.Click
        Me.UseWaitCursor = True

        For Each node As Node In atHostEditor.Nodes
            ' Only nodes whose status is empty or Unknown are pinged; Blocked, Accessible and
            ' Unavailable nodes keep their status.
            If node.Cells(2).Text = "" OrElse node.Cells(2).Text = GetEnumHostStausLanguae(EnumHostStaus.Unknown.ToString) Then
                PingIP(node)
            End If
        Next

        Me.UseWaitCursor = False
    End Sub

    Private Sub btiHost_Click(sender As Object, e As EventArgs) Handles btiHost.Click
        atHostEditor.SelectedNode.BeginEdit()
    End Sub

    Private Sub btiIP_Click(sender As Object, e As EventArgs) Handles btiIP.Click
        atHostEditor.SelectedNode.BeginEdit(1)
    End Sub

    Private Sub biOpenHost_Click(sender As Object, e As EventArgs) Handles biOpenHost.Click
        ' Opens a web search for the selected hostname through the shell's default handler.
        System.Diagnostics.Process.Start("http://www.google.com/search?" & atHostEditor.SelectedNode.Text)
    End Sub

    Private Sub biSaveHosts_Click(sender As Object, e As EventArgs) Handles biSaveHosts.Click
        ' The toast appears only on success; WriteHostFile has already shown any write error.
        If WriteHostFile() Then ToastNotification(Me, strSaved, 5000, DevComponents.DotNetBar.eToastPosition.MiddleCenter)
    End Sub

    Private Sub btnXPermit_Click(sender As Object, e As EventArgs) Handles btnXPermit.Click
        Dim frm As New frmPermitListOnly
        frm.ShowDialog()
    End Sub

    Private Sub cbiCheckAll_Click(sender As Object, e As EventArgs) Handles cbiCheckAll.Click
        checkingAll = True
        For Each node As Node In atHostEditor.Nodes
            node.Checked = cbiCheckAll.Checked
        Next
        SetControlStatus()
        checkingAll = False
    End Sub

    Private Sub atHostEditor_AfterCheck(sender As Object, e As AdvTreeCellEventArgs) Handles atHostEditor.AfterCheck
        If checkingAll Then
            Exit Sub
        End If
        SetControlStatus()
    End Sub

    Private Sub atHostEditor_SelectedIndexChanged(sender As Object, e As EventArgs) Handles atHostEditor.SelectedIndexChanged
        SetControlStatus()
    End Sub

    ''' <summary>
    ''' Only IP-column edits record the old value, since only IP edits compare against it.
    ''' </summary>
    Private Sub atHostEditor_BeforeCellEdit(sender As Object, e As CellEditEventArgs) Handles atHostEditor.BeforeCellEdit
        If e.Cell.ColumnHeader Is chIP Then
            oldIP = e.Cell.Parent.Cells(1).Text
        End If
    End Sub

    ''' <summary>
    ''' Empty new text is ignored. An invalid hostname or IP removes the whole node. The new text is
    ''' compared case-insensitively with the hostnames of all other nodes, so "A.com" duplicates
    ''' "a.com" and the edited node is removed. Otherwise a changed IP is pinged, and a hostname
    ''' edit is resolved.
    ''' </summary>
    Private Sub atHostEditor_AfterCellEditComplete(sender As Object, e As CellEditEventArgs) Handles atHostEditor.AfterCellEditComplete
        If e.NewText = "" Then Exit Sub
        Dim node As Node = e.Cell.Parent

        ' Validation reads the cell's committed text, and a failure drops the entire entry,
        ' including its other cell.
        If e.Cell.ColumnHeader Is chHost Then
            If Not IsDomain(node.Text) Then
                node.Remove()
                Exit Sub
            End If
        ElseIf e.Cell.ColumnHeader Is chIP Then
            If Not IsIPAddress(node.Cells(1).Text) Then
                node.Remove()
                Exit Sub
            End If
        End If

        For Each nd As Node In atHostEditor.Nodes
            If nd IsNot e.Cell.Parent Then
                If e.NewText.ToLower = nd.Text.ToLower Then
                    ToastNotification(Me, strHostExists, 5000, DevComponents.DotNetBar.eToastPosition.MiddleCenter)
                    e.Cancel = True
                    e.Cell.Parent.Remove()
                    Exit Sub
                End If
            End If
        Next

        If node.Cells(1).Text = "0.0.0.0" OrElse node.Cells(1).Text = "?" Then
            Exit Sub
        End If
        If e.Cell.ColumnHeader Is chIP Then
            If oldIP <> node.Cells(1).Text Then
                PingIP(node)
            End If
        Else
            ' A hostname edit replaces the IP cell with the resolved address, even when resolution
            ' returns "".
            HostToIP(node)
        End If
    End Sub

    ''' <summary>
    ''' An empty or "?" IP is not pinged and the status is left unchanged, but the icon is still
    ''' refreshed. With the 120 timeout, any non-empty reply means Accessible and an empty reply
    ''' means Blocked.
    ''' </summary>
    Private Sub PingIP(ByVal node As Node)
        If node.Cells(1).Text <> "" AndAlso node.Cells(1).Text <> "?" Then
            If InternetConnectionCheck.PingHostOrIP(node.Cells(1).Text, 120) <> "" Then
                node.Cells(2).Text = GetEnumHostStausLanguae(EnumHostStaus.Accessible.ToString)
            Else
                node.Cells(2).Text = GetEnumHostStausLanguae(EnumHostStaus.Blocked.ToString)
            End If
        End If
        SetImages(node)
    End Sub

    ''' <summary>
    ''' An empty resolved address, or no reply to the 3000 timeout ping, gives Unavailable.
    ''' </summary>
    Private Sub HostToIP(ByVal node As Node)
        Dim ip As String = HostNameToIP(node.Text)
        node.Cells(1).Text = ip
        If ip <> "" AndAlso PingHostOrIP(ip, 3000) <> "" Then
            node.Cells(2).Text = GetEnumHostStausLanguae(EnumHostStaus.Accessible.ToString)
        Else
            node.Cells(2).Text = GetEnumHostStausLanguae(EnumHostStaus.Unavailable.ToString)
        End If
        SetImages(node)
    End Sub

    ''' <summary>
    ''' Status text that matches none of the four translated strings, such as "", leaves the node's
    ''' current image unchanged.
    ''' </summary>
    Private Sub SetImages(ByVal node As Node)
        If node.Cells(2).Text = GetEnumHostStausLanguae(EnumHostStaus.Unknown.ToString) Then
            node.Image = imgUnknown
        ElseIf node.Cells(2).Text = GetEnumHostStausLanguae(EnumHostStaus.Accessible.ToString) Then
            node.Image = imgAccessible
        ElseIf node.Cells(2).Text = GetEnumHostStausLanguae(EnumHostStaus.Blocked.ToString) Then
            node.Image = imgBlocked
        ElseIf node.Cells(2).Text = GetEnumHostStausLanguae(EnumHostStaus.Unavailable.ToString) Then
            node.Image = imgUnavailable
        End If
    End Sub

    Private Sub atHostEditor_NodeDoubleClick(sender As Object, e As TreeNodeMouseEventArgs) Handles atHostEditor.NodeDoubleClick
        ' The editing cell is chosen by click X within the host or IP cell bounds; the strict
        ' comparisons mean clicks exactly on an edge start no edit.
        Dim rectSubItem1 As Rectangle = e.Node.Cells(0).Bounds
        Dim rectSubItem2 As Rectangle = e.Node.Cells(1).Bounds
        If e.X > rectSubItem1.X AndAlso e.X < rectSubItem1.X + rectSubItem1.Width Then
            e.Node.BeginEdit()
        End If
        If e.X > rectSubItem2.X AndAlso e.X < rectSubItem2.X + rectSubItem2.Width Then
            e.Node.BeginEdit(1)
        End If
    End Sub

    ''' <summary>
    ''' Each keystroke restarts the timer, so the filter runs once after typing pauses for the timer
    ''' interval.
    ''' </summary>
    Private Sub tbxFind_TextChanged(sender As Object, e As EventArgs) Handles tbxFind.TextChanged
        TimerFindText.Stop()
        Application.DoEvents()
        TimerFindText.Start()
    End Sub

    Private Sub TimerFindText_Tick(sender As Object, e As EventArgs) Handles TimerFindText.Tick
        TimerFindText.Stop()
        ' Filters on the hostname and IP columns and shows the filter's returned text on the
        ' search box's custom button.
        tbxFind.ButtonCustom.Text = SetAdvTree.Filter(atHostEditor, tbxFind.Text, {0, 1})
    End Sub

    ''' <summary>
    ''' Counts only visible nodes, so rows hidden by the filter do not affect these states. For
    ''' example, 5 visible nodes with 2 checked set Indeterminate and enable Remove, and 0 checked
    ''' sets Unchecked. With no visible nodes the check-all state is left unchanged.
    ''' </summary>
    Public Sub SetControlStatus()
        Dim visibleNodeCount As Integer = GetVisibleNodeCount(atHostEditor.Nodes)
        Dim checkedVisibleNodeCount As Integer = GetCheckedVisibleNodeCount(atHostEditor.Nodes)
        Dim selectedVisibleNodeCount As Integer = GetVisibleSelectedNodeCount(atHostEditor.SelectedNodes)
        If visibleNodeCount > 0 Then
            If checkedVisibleNodeCount = 0 Then
                biRemove.Enabled = False
                cbiCheckAll.CheckState = CheckState.Unchecked
            ElseIf checkedVisibleNodeCount > 0 AndAlso checkedVisibleNodeCount < visibleNodeCount Then
                biRemove.Enabled = True
                cbiCheckAll.CheckState = CheckState.Indeterminate
            Else
                biRemove.Enabled = True
                cbiCheckAll.CheckState = CheckState.Checked
            End If

            If selectedVisibleNodeCount > 0 Then
                biOpenHost.Enabled = True
                biEdit.Enabled = True
                ' The count comes from SelectedNodes, but this status check uses the single
                ' SelectedNode; verifying is disabled for Blocked entries.
                If atHostEditor.SelectedNode.Cells(2).Text = GetEnumHostStausLanguae(EnumHostStaus.Blocked.ToString) Then
                    biVerifySelected.Enabled = False
                Else
                    biVerifySelected.Enabled = True
                End If
            Else
                biEdit.Enabled = False
                biVerifySelected.Enabled = False
                biOpenHost.Enabled = False
            End If
            biVerify.Enabled = True
            tbxFind.Enabled = True
        Else
            biRemove.Enabled = False
            biVerifySelected.Enabled = False
            biEdit.Enabled = False
            biVerify.Enabled = False
            biOpenHost.Enabled = False
            tbxFind.Enabled = False
        End If
    End Sub

    Private Sub biHostFile_Click(sender As Object, e As EventArgs) Handles biHostsFile.Click
        Dim frm As New frmHostsFile
        frm.ShowDialog()

        ' The tree is cleared first because ReadHostsFile appends; it then reflects the file on
        ' disk after the dialog closes.
        atHostEditor.Nodes.Clear()
        ReadHostsFile()
    End Sub
End Class
End Namespace
