Imports System.Globalization
Imports DevComponents.DotNetBar.Controls
Imports HostsEditor

''' <summary>
''' Each test gets its own temporary hosts file through Open. The Harness assembly attribute turns
''' off parallel runs because hostsFile, the current UI culture and PATH are shared by all tests.
''' </summary>
Public Class HostsEditorTests

    <Fact>
    Public Sub ReadingTheHostsFileSetsEachRowsStatus()
        ' The comment line and the blank line are expected to give no row, so four lines of hosts
        ' text make four rows.
        Dim form As TestMain = Open("# comment" & vbLf & vbLf & "127.0.0.1 localhost" & vbLf & "0.0.0.0" & vbTab & "ads.example" & vbLf &
                                    "nowhere blocked.example" & vbLf & "127.0.0.1 bad_host!" & vbLf)
        ' Each row reads host|IP|status. "nowhere" fails IsIPAddress yet counts as Blocked.
        ' "bad_host!" fails IsDomain, because underscore and "!" are outside its label characters,
        ' so that row is Unavailable.
        Assert.Equal({"localhost|127.0.0.1|Accessible", "ads.example|0.0.0.0|Blocked", "blocked.example|nowhere|Blocked",
                      "bad_host!|127.0.0.1|Unavailable"}, Rows(form))
        ' Only the row with the invalid name comes up checked, ready for Remove.
        Assert.Equal({"bad_host!"}, form.atHostEditor.CheckedNodes.Select(Function(n) n.Text))
    End Sub

    <Fact>
    Public Sub ReadingRulesOnAddressesAndNames()
        ' 256 is no IPv4 number, a label may not start with a hyphen, and an address that does not
        ' answer the ping is blocked.
        Dim form As TestMain = Open("256.1.1.1 a.example" & vbLf & "127.0.0.1 -a.example" & vbLf & "10.255.255.1 far.example" & vbLf &
                                    "127.0.0.1 x" & vbLf)
        Assert.Equal({"a.example|256.1.1.1|Blocked", "-a.example|127.0.0.1|Unavailable", "far.example|10.255.255.1|Blocked",
                      "x|127.0.0.1|Accessible"}, Rows(form))
    End Sub

    <Fact>
    Public Sub SaveWritesTheHeaderAndOneLinePerRow()
        ' The old comment line is expected to be gone from the saved file, replaced by the fixed
        ' header.
        Dim form As TestMain = Open("# old comment" & vbLf & "127.0.0.1 localhost" & vbLf & "0.0.0.0" & vbTab & "ads.example" & vbLf)
        ' A hosts file locked by another writer is not saved, and the user is told so, not that it was saved.
        Assert.Equal(W10MPCL.appTitle, MessageWhileLocked(AddressOf form.biSaveHosts.RaiseClick))
        ' ToastNotification adds a Label to the form. No Label here means no saved toast appeared
        ' after the failed save.
        Assert.Empty(form.Controls.OfType(Of Label)())

        form.biSaveHosts.RaiseClick()
        ' Each row is written as IP, four spaces, then host, below a header whose first line ends
        ' with appTitle.
        Assert.Equal({"# Copyright (c) 1993-2009 " & W10MPCL.appTitle, "#", "# Localhost IP", "127.0.0.1    localhost", "0.0.0.0    ads.example"},
                     File.ReadAllLines(W10MPCL.hostsFile))
        ' ReadHostsFile reads W10MPCL.hostsFile, which still points at this test's file. The saved
        ' file must therefore read back into the same rows.
        Dim reread As New TestMain
        reread.ReadHostsFile()
        ' Rows compares whole rows, status included, so the reread must reach the same statuses as
        ' the first read.
        Assert.Equal(Rows(form), Rows(reread))
    End Sub

    <Fact>
    Public Sub SaveMakesAReadOnlyHostsFileWritable()
        Dim form As TestMain = Open("0.0.0.0 ads.example" & vbLf)
        ' Saving must first clear ReadOnly, through ChangeFileDirPermission, and leave it cleared.
        File.SetAttributes(W10MPCL.hostsFile, FileAttributes.ReadOnly)
        form.biSaveHosts.RaiseClick()
        Assert.Contains("0.0.0.0    ads.example", File.ReadAllLines(W10MPCL.hostsFile))
        Assert.False(File.GetAttributes(W10MPCL.hostsFile).HasFlag(FileAttributes.ReadOnly))
    End Sub

    <Fact>
    Public Sub AddBlockedKeepsAValidNameAndDropsAnInvalidOne()
        Dim form As TestMain = Open("")
        form.biAddBlocked.RaiseClick()
        Assert.Equal({"new host|0.0.0.0|Blocked"}, Rows(form))
        CommitEdit(form.atHostEditor, "ads.example")
        Assert.Equal({"ads.example|0.0.0.0|Blocked"}, Rows(form))

        form.biAddBlocked.RaiseClick()
        ' The space makes "not valid" fail IsDomain, so the new row is dropped rather than kept
        ' under the placeholder name.
        CommitEdit(form.atHostEditor, "not valid")
        Assert.Equal({"ads.example|0.0.0.0|Blocked"}, Rows(form))
    End Sub

    <Fact>
    Public Sub AddPermittedResolvesTheNameAndRefusesADuplicate()
        Dim form As TestMain = Open("")
        form.biAddPermitted.RaiseClick()
        ' A permitted row starts with empty IP and status cells, filled in once the name is
        ' committed.
        Assert.Equal({"new host||"}, Rows(form))
        CommitEdit(form.atHostEditor, "localhost")
        form.biAddPermitted.RaiseClick()
        CommitEdit(form.atHostEditor, "nosuchhost.invalid")
        Assert.Equal({"localhost|127.0.0.1|Accessible", "nosuchhost.invalid||Unavailable"}, Rows(form))

        form.biAddPermitted.RaiseClick()
        ' A name differing only in case counts as a duplicate, so the row count stays at 2.
        CommitEdit(form.atHostEditor, "LocalHost")
        Assert.Equal(2, form.atHostEditor.Nodes.Count)
    End Sub

    <Fact>
    Public Sub EditingTheIPPingsOnlyAChangedAddressAndDropsAnInvalidOne()
        Dim form As TestMain = Open("10.255.255.1 a.example" & vbLf & "127.0.0.1 b.example" & vbLf)
        Dim tree = form.atHostEditor
        tree.SelectedNode = Row(form, "a.example")
        form.btiIP.RaiseClick()
        CommitEdit(tree, "127.0.0.1")
        Assert.Equal("Accessible", Row(form, "a.example").Cells(2).Text)

        ' A double click on the IP cell edits the IP; the same address again is not pinged.
        Row(form, "b.example").Cells(2).Text = "Unknown"
        ' Cells(1) is the IP column. A double click at the middle of its bounds opens the same IP
        ' edit that btiIP does.
        Raise(tree, "OnMouseDoubleClick", New MouseEventArgs(MouseButtons.Left, 2, Middle(Row(form, "b.example").Cells(1).Bounds).X,
                                                                Middle(Row(form, "b.example").Cells(1).Bounds).Y, 0))
        CommitEdit(tree, "127.0.0.1")
        ' The status was set to Unknown beforehand. It staying Unknown shows that the unchanged
        ' address was not pinged.
        Assert.Equal("b.example|127.0.0.1|Unknown", Rows(form)(1))

        tree.SelectedNode = Row(form, "b.example")
        form.btiIP.RaiseClick()
        ' 300 is over 255, so the address fails IsIPAddress and the whole row is removed, leaving
        ' only a.example.
        CommitEdit(tree, "127.0.0.300")
        Assert.Equal({"a.example|127.0.0.1|Accessible"}, Rows(form))
    End Sub

    <Fact>
    Public Sub EditingTheHostResolvesItAgain()
        Dim form As TestMain = Open("10.255.255.1 a.example" & vbLf)
        Dim cell = Row(form, "a.example").Cells(0)
        ' Cells(0) is the host column. Committing a new name resolves it, replacing both the IP
        ' and the status.
        Raise(form.atHostEditor, "OnMouseDoubleClick", New MouseEventArgs(MouseButtons.Left, 2, Middle(cell.Bounds).X, Middle(cell.Bounds).Y, 0))
        CommitEdit(form.atHostEditor, "localhost")
        Assert.Equal({"localhost|127.0.0.1|Accessible"}, Rows(form))
    End Sub

    <Fact>
    Public Sub RemoveTakesTheCheckedRows()
        Dim form As TestMain = Open("0.0.0.0 a.example" & vbLf & "127.0.0.1 b.example" & vbLf & "0.0.0.0 c.example" & vbLf)
        ' Remove stays disabled until at least one row is checked.
        Assert.False(form.biRemove.Enabled)
        Row(form, "a.example").Checked = True
        Row(form, "c.example").Checked = True
        Assert.True(form.biRemove.Enabled)
        form.biRemove.RaiseClick()
        Assert.Equal({"b.example|127.0.0.1|Accessible"}, Rows(form))
        Assert.False(form.biRemove.Enabled)

        ' With the last row gone, neither Remove nor Verify Selected is left on.
        form.atHostEditor.SelectedNode = Row(form, "b.example")
        Row(form, "b.example").Checked = True
        form.biRemove.RaiseClick()
        Assert.Empty(Rows(form))
        Assert.False(form.biRemove.Enabled)
        Assert.False(form.biVerifySelected.Enabled)
    End Sub

    <Fact>
    Public Sub CheckAllFollowsTheRows()
        Dim form As TestMain = Open("0.0.0.0 a.example" & vbLf & "0.0.0.0 b.example" & vbLf)
        ' The check-all box is the only CheckBox in the item panel.
        Dim box As CheckBox = form.ipHost.Controls.OfType(Of CheckBox)().Single()
        ' A first click checks every row, and a second click clears them all.
        Raise(box, "OnClick", EventArgs.Empty)
        Assert.True(form.atHostEditor.Nodes.All(Function(n) n.Checked))
        Assert.Equal(CheckState.Checked, box.CheckState)
        Raise(box, "OnClick", EventArgs.Empty)
        Assert.True(form.atHostEditor.Nodes.All(Function(n) Not n.Checked))

        ' Checking rows by hand, in their boxes.
        Dim tree = form.atHostEditor
        ' Thirty pixels left of the host cell lands on the row's check box.
        Click(tree, MouseButtons.Left, New Point(tree.Nodes(0).Cells(0).Bounds.X - 30, Middle(tree.Nodes(0).Cells(0).Bounds).Y))
        Assert.True(tree.Nodes(0).Checked)
        ' With one of two rows checked, the check-all box shows Indeterminate. With both checked
        ' it shows Checked.
        Assert.Equal(CheckState.Indeterminate, box.CheckState)
        Click(tree, MouseButtons.Left, New Point(tree.Nodes(1).Cells(0).Bounds.X - 30, Middle(tree.Nodes(1).Cells(0).Bounds).Y))
        Assert.Equal(CheckState.Checked, box.CheckState)
    End Sub

    <Fact>
    Public Sub VerifyPingsTheSelectedRowAndTheUnknownOnes()
        Dim form As TestMain = Open("0.0.0.0 a.example" & vbLf & "127.0.0.1 b.example" & vbLf & "127.0.0.1 c.example" & vbLf)
        Dim tree = form.atHostEditor
        Click(tree, MouseButtons.Left, Middle(Row(form, "a.example").Cells(1).Bounds))
        Assert.Same(Row(form, "a.example"), tree.SelectedNode)
        ' The selected row is Blocked, and with that status Verify Selected stays off.
        Assert.False(form.biVerifySelected.Enabled)

        Row(form, "b.example").Cells(2).Text = ""
        Click(tree, MouseButtons.Left, Middle(Row(form, "b.example").Cells(1).Bounds))
        ' An empty status makes the selected row verifiable, so the button turns on.
        Assert.True(form.biVerifySelected.Enabled)
        form.biVerifySelected.RaiseClick()
        Assert.Equal("Accessible", Row(form, "b.example").Cells(2).Text)

        Row(form, "b.example").Cells(2).Text = "Unknown"
        Row(form, "c.example").Cells(2).Text = "Unavailable"
        form.biVerifyAllUnknown.RaiseClick()
        Assert.Equal({"a.example|0.0.0.0|Blocked", "b.example|127.0.0.1|Accessible", "c.example|127.0.0.1|Unavailable"}, Rows(form))
    End Sub

    <Fact>
    Public Sub FindFiltersByHostOrIP()
        Dim form As TestMain = Open("0.0.0.0 ads.example" & vbLf & "127.0.0.1 localhost" & vbLf & "0.0.0.0 tracker.example" & vbLf)
        ' The filter's result, the visible count from SetAdvTree.Filter, is shown as the find
        ' box's button text. WaitUntil polls for it for up to ten seconds.
        Dim find As TextBoxX = form.ipHost.Controls.OfType(Of TextBoxX)().Single()
        find.Text = "EXAMPLE"
        WaitUntil(Function() find.ButtonCustom.Text <> "")
        ' The match ignores case, so "EXAMPLE" finds both .example hosts.
        Assert.Equal("2", find.ButtonCustom.Text)
        ' The projection is Not Visible, so the True marks localhost as the one hidden row.
        Assert.Equal({False, True, False}, form.atHostEditor.Nodes.Select(Function(n) Not n.Visible))

        ' The search also covers the IP column, so "127.0" finds localhost.
        find.Text = "127.0"
        WaitUntil(Function() find.ButtonCustom.Text = "1")
        Assert.Equal({"localhost"}, form.atHostEditor.Nodes.Where(Function(n) n.Visible).Select(Function(n) n.Text))

        find.Text = ""
        WaitUntil(Function() find.ButtonCustom.Text = "3")
        Assert.True(form.atHostEditor.Nodes.All(Function(n) n.Visible))
    End Sub

    <Fact>
    Public Sub HostsFileEditsAndSavesTheFileText()
        Dim form As TestMain = Open("0.0.0.0 ads.example" & vbLf)
        Dim shown As String = Nothing, message As String = Nothing, stayed As Boolean
        ' The dialog is modal, so its handling is queued with WhenShown before the click that
        ' opens it. It then runs from inside the dialog's loop.
        WhenShown(Of frmHostsFile)(
            Sub(dialog)
                shown = dialog.tbHostFile.Text
                dialog.tbHostFile.Text = "# edited" & vbLf & "127.0.0.1 localhost"
                ' A locked hosts file is not written: the user is told, and the dialog stays open with the edits.
                message = MessageWhileLocked(AddressOf dialog.btnXSave.PerformClick)
                ' A DialogResult still None means the failed save left the dialog open.
                stayed = dialog.DialogResult = DialogResult.None
                ' With the lock released, this save succeeds and closes the dialog.
                dialog.btnXSave.PerformClick()
            End Sub)
        form.biHostsFile.RaiseClick()
        Assert.Equal("0.0.0.0 ads.example" & vbLf, shown)
        Assert.Equal(W10MPCL.appTitle, message)
        Assert.True(stayed)
        ' Lines are written with Environment.NewLine, and a trailing one follows the last line.
        Assert.Equal("# edited" & Environment.NewLine & "127.0.0.1 localhost" & Environment.NewLine, File.ReadAllText(W10MPCL.hostsFile))
        ' After the dialog closes, the main list shows the new file's contents.
        Assert.Equal({"localhost|127.0.0.1|Accessible"}, Rows(form))
    End Sub

    <Fact>
    Public Sub PermittedListShowsOnlyThePermittedRows()
        Dim form As TestMain = Open("0.0.0.0 ads.example" & vbLf & "127.0.0.1 localhost" & vbLf & "nowhere x.example" & vbLf & "127.0.0.1 bad_host!" & vbLf)
        Dim listed As String() = Nothing
        WhenShown(Of frmPermitListOnly)(
            Sub(dialog)
                ' Each list item is joined as host|IP|status, matching the Rows format.
                listed = dialog.lvPermit.Items.Cast(Of ListViewItem)().Select(Function(i) String.Join("|", i.SubItems.Cast(Of ListViewItem.ListViewSubItem)().Select(Function(s) s.Text))).ToArray()
                dialog.btnXClose.PerformClick()
            End Sub)
        form.btnXPermit.PerformClick()
        Assert.Equal({"localhost|127.0.0.1|Accessible", "bad_host!|127.0.0.1|Unavailable"}, listed)
        ' Close must actually close the dialog, not just hide it.
        Assert.Empty(Application.OpenForms.OfType(Of frmPermitListOnly)())
    End Sub

    <Fact>
    Public Sub OpenHandsOnTheSearchAddressOfTheSelectedHost()
        ' Mono here runs no URL opener; it tries the address as a program on PATH first, so a
        ' program at that address catches it.
        Dim folder As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        ' The path parts mirror the search address for "localhost". Looking that address up on
        ' PATH under folder therefore reaches this script.
        Dim opener As String = Path.Combine(folder, "http:", "www.google.com", "search?localhost")
        Directory.CreateDirectory(Path.GetDirectoryName(opener))
        ' The script only creates the marker file "opened", proving that it was run.
        File.WriteAllText(opener, "#!/bin/sh" & vbLf & "touch """ & folder & "/opened""" & vbLf)
        ' The script must be executable to be run from PATH.
        Process.Start("chmod", "+x """ & opener & """").WaitForExit()
        Environment.SetEnvironmentVariable("PATH", folder & ":" & Environment.GetEnvironmentVariable("PATH"))

        Dim form As TestMain = Open("127.0.0.1 localhost" & vbLf)
        form.atHostEditor.SelectedNode = Row(form, "localhost")
        form.biOpenHost.RaiseClick()
        ' The opener runs as a separate process, so the test waits for its marker.
        WaitUntil(Function() File.Exists(Path.Combine(folder, "opened")))
        Assert.True(File.Exists(Path.Combine(folder, "opened")))
    End Sub

    <Fact>
    Public Sub HostsFileTakesTheTextsOfTheUserLanguage()
        ' LangText reads Language\<name>.txt beside the running assembly, which for the tests is
        ' the test binary's folder.
        Dim folder As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Language")
        Directory.CreateDirectory(folder)
        ' CurrentLanguage gives the English name of the two-letter culture, so de-DE looks up
        ' German.txt. Each line is "id=text".
        File.WriteAllLines(Path.Combine(folder, "German.txt"), {"2926=Hosts-Datei", "5=Schließen", "47=Speichern"})
        Dim culture As CultureInfo = CultureInfo.CurrentUICulture
        Try
            ' Open gives the dialog a hosts file of this test's own.
            Open("")
            For Each language In {"de-DE", "en-US"}
                CultureInfo.CurrentUICulture = New CultureInfo(language)
                Dim dialog As New frmHostsFile
                dialog.Show()
                Dim texts = {dialog.Text, dialog.btnXClose.Text, dialog.btnXSave.Text}
                dialog.Close()
                ' There is no English.txt, so under en-US every LangText call returns Nothing and
                ' the built-in texts stay.
                Assert.Equal(If(language = "de-DE", {"Hosts-Datei", "Schließen", "Speichern"}, {"Edit your hosts file", "Close", "Save"}), texts)
            Next
        Finally
            ' Restoring the culture and deleting the folder keep the German texts away from every
            ' other test.
            CultureInfo.CurrentUICulture = culture
            Directory.Delete(folder, True)
        End Try
    End Sub

    <Fact>
    Public Sub TheNodeContextMenuRemovesTheCheckedRows()
        Dim form As TestMain = Open("0.0.0.0 a.example" & vbLf & "0.0.0.0 b.example" & vbLf)
        Dim tree = form.atHostEditor
        Row(form, "a.example").Checked = True
        ' A right click selects the node under it, as CreateDevContextMenu expects before its menu
        ' may open.
        Click(tree, MouseButtons.Right, Middle(Row(form, "b.example").Cells(1).Bounds))
        Assert.Same(Row(form, "b.example"), tree.SelectedNode)
        ' Opening rebuilds the menu from the current ButtonItems. It is not cancelled, because a
        ' node is selected.
        tree.ContextMenuStrip.Show(tree, Middle(Row(form, "b.example").Cells(1).Bounds))
        Dim remove = tree.ContextMenuStrip.Items.OfType(Of ToolStripMenuItem)().Single(Function(i) i.Text = "Remove")
        remove.PerformClick()
        tree.ContextMenuStrip.Close()
        ' Remove takes the checked row a.example, not the selected b.example.
        Assert.Equal({"b.example|0.0.0.0|Blocked"}, Rows(form))
    End Sub
End Class
