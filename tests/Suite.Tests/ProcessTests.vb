' Tests the process manager page against a real child process. For each test, the constructor
' copies the system's sleep program under a unique name into a temporary folder, runs it for 120
' seconds and refreshes the tree. Dispose kills the child and deletes the folder.
' ProcessTools.TreeNodes is cleared at both ends because it is static and filled by marking, so it
' would otherwise carry marks between tests. Rows are found by a recursive search for the process
' id and focused by selecting their list row, and confirmation boxes are answered by a timer.
' ProcessToolsRuleTests calls the priority and command-line helpers directly.
Imports System.IO
Imports System.Linq
Imports System.Reflection
Imports DevExpress.XtraTreeList.Nodes
Imports Interfaces.NoWin7Support

' The process manager page (ProcessTreeView + ProcessTools) and its dialogs, on a throw-away child process.
Public Class ProcessManagerTests
    Implements IDisposable

    ''' <summary>
    ''' A new GUID per instance keeps repeated or parallel runs from sharing a folder.
    ''' </summary>
    Private ReadOnly _folder As String = Path.Combine(Path.GetTempPath(), "proc-test-" & Guid.NewGuid().ToString("N"))
    Private ReadOnly _exe As String
    Private ReadOnly _child As Process
    Private ReadOnly _page As ProcessTreeView

    Public Sub New()
        ProcessTools.TreeNodes.Clear()
        _page = New ProcessTreeView()
        _page.CreateControl()
        Directory.CreateDirectory(_folder)
        ' Six characters of a GUID give the copy a name that tells its row apart from any other
        ' sleep process.
        _exe = Path.Combine(_folder, "sleeper" & Guid.NewGuid().ToString("N").Substring(0, 6))
        ' /bin/sleep presumes a Unix-like host.
        File.Copy("/bin/sleep", _exe)
        _child = StartChild()
        ' The tree is refreshed only after the child runs, so its row exists from the start of
        ' each test.
        _page.RefreshTree()
    End Sub

    ' Starts the copy, and waits until the child runs it (not yet the forked test host).
    Private Function StartChild() As Process
        ' Right after Process.Start, /proc/<id>/cmdline can still show the forked test host. The
        ' loop polls every 20 ms until it starts with the copy's path, for at most 5 seconds, and
        ' then returns the child either way.
        Dim child = Process.Start(_exe, "120")
        Dim until = Date.Now.AddSeconds(5)
        While Not File.ReadAllText("/proc/" & child.Id & "/cmdline").StartsWith(_exe) AndAlso Date.Now < until
            Threading.Thread.Sleep(20)
        End While
        Return child
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The child is killed only if it still runs, because a test may have ended it already. The
        ' wait of up to 5 seconds lets it exit before its folder is deleted.
        If Not _child.HasExited Then _child.Kill()
        _child.WaitForExit(5000)
        ProcessTools.TreeNodes.Clear()
        _page.Dispose()
        Directory.Delete(_folder, True)
    End Sub

    ' The row of a process id, at any level of the tree.
    Private Shared Function NodeOf(pid As Integer, nodes As TreeListNodes) As TreeListNode
        For Each node As TreeListNode In nodes
            ' Values are compared as strings, so pid 4242 matches a cell of "4242". The search is
            ' depth-first: each row is checked before its children, and the first match wins.
            If CStr(node.GetValue("Defragmentatión")) = pid.ToString() Then Return node
            Dim found As TreeListNode = NodeOf(pid, node.Nodes)
            If found IsNot Nothing Then Return found
        Next
        Return Nothing
    End Function

    Private Function ChildNode() As TreeListNode
        Return NodeOf(_child.Id, _page.ProcessTree.Nodes)
    End Function

    ' Focuses a node as a click on its row does.
    Private Sub Focus(node As TreeListNode)
        ' Selecting the ListViewItem whose Tag is the node, and deselecting every other row, is
        ' what moves FocusedNode. The assertion fails if the node has no row.
        For Each row As ListViewItem In _page.ProcessTree.Items
            row.Selected = row.Tag Is node
        Next
        Assert.Same(node, _page.ProcessTree.FocusedNode)
    End Sub

    Private Sub FocusChild()
        Focus(ChildNode())
    End Sub

    ' Answers the next modal box (a confirmation) with the given result.
    Private Shared Function Answer(result As DialogResult) As Timer
        ' The Windows Forms timer ticks on the UI thread, even inside a modal loop. The last open
        ' form is taken as the newest. Only a modal one receives the result, and the timer then
        ' stops so later boxes are left alone. The caller disposes the timer through Using.
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               If Application.OpenForms.Count = 0 Then Return
                               Dim box As Form = Application.OpenForms(Application.OpenForms.Count - 1)
                               ' Setting DialogResult on a modal form closes it with that value.
                               If box.Modal Then t.Stop() : box.DialogResult = result
                           End Sub
        t.Start()
        Return t
    End Function

    <Fact>
    Public Sub ListShowsTheChildWithItsColumnsAndInfoLine()
        Dim node = ChildNode()
        Assert.NotNull(node)
        Assert.Equal(Path.GetFileName(_exe), CStr(node.GetValue("ProcessName")))
        Assert.Equal(_exe, CStr(node.GetValue("Text")))
        Assert.Equal(Environment.UserName, CStr(node.GetValue("Owner")))
        ' The "Scaners" column holds the whole command line, path and argument.
        Assert.Equal(_exe & " 120", CStr(node.GetValue("Scaners")))
        FocusChild()
        Dim info = CType(GetType(ProcessTreeView).GetField("lblInfo", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(_page), Label)
        ' The info line ends with the executable path of the focused process.
        Assert.EndsWith(_exe, info.Text)
        ' Open file location: the file manager is absent here; handled.
        Run(_page, "btnOpenLocation_ItemClick", Nothing, Nothing)
    End Sub

    <Fact>
    Public Sub TreePutsTheChildUnderItsParent()
        ' The test host started the child, so the child's row must sit under the host's row.
        Assert.Contains(ChildNode(), NodeOf(Process.GetCurrentProcess().Id, _page.ProcessTree.Nodes).Nodes)
    End Sub

    <Fact>
    Public Sub DetailsDialogFillsItsTabsForTheFocusedProcessAndAnother()
        FocusChild()
        Using viewer As New ProcessViewerForm(_page)
            viewer.Show()
            Dim until = Date.Now.AddSeconds(10)
            ' The combo box is polled for up to 10 seconds, with DoEvents pumping messages, until
            ' it has entries.
            While viewer.cboName.Items.Count = 0 AndAlso Date.Now < until
                Application.DoEvents()
            End While
            Assert.Equal(Path.GetFileName(_exe), viewer.cboName.Text)
            Assert.NotEqual(0, viewer.livProcessInfo.Items.Count)
            viewer.TabControl1.SelectedTabPage = viewer.tpExponent
            Assert.Equal(_exe, viewer.livExponent.Items(0).SubItems(1).Text)
            viewer.TabControl1.SelectedTabPage = viewer.tpModules
            Assert.NotEqual(0, viewer.livModule.Items.Count)
            ' the module buttons wait for a module to be picked
            Assert.False(Field(Of Control)(viewer, "btnPage2").Enabled)
            viewer.livModule.Items(0).Selected = True
            Assert.True(Field(Of Control)(viewer, "btnPage2").Enabled)
            ' Another process from the combo box.
            viewer.cboName.SelectedIndex = If(viewer.cboName.SelectedIndex = 0, 1, 0)
            Dim shown = CType(GetType(ProcessViewerForm).GetField("ProcessByID", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(viewer), Process)
            Assert.NotEqual(_child.Id, shown.Id)
            viewer.Close()
        End Using
    End Sub

    <Fact>
    Public Sub PrioritySubmenuSetsTheChildsPriorityAndLabel()
        FocusChild()
        Run(_page, "btnPriorityAboveNormal_ItemClick", Nothing, Nothing) ' caption id 1715: idle
        ' Refresh discards cached values so that PriorityClass is read anew.
        _child.Refresh()
        Assert.Equal(ProcessPriorityClass.Idle, _child.PriorityClass)
        Assert.Equal("Idle", CStr(ChildNode().GetValue("Device.txt_display_name")))
    End Sub

    <Fact>
    Public Sub MarkedListRemovesOneAndEndsTheRest()
        ' A second copy is marked too and then removed from the list, so the purge must leave it
        ' running.
        Dim spared = StartChild()
        Try
            _page.RefreshTree()
            FocusChild()
            Run(_page, "btnMarkNode_ItemClick", Nothing, Nothing)
            Focus(NodeOf(spared.Id, _page.ProcessTree.Nodes))
            Run(_page, "btnMarkNode_ItemClick", Nothing, Nothing)
            Using list As New ProcessListForm()
                list.Show()
                Assert.Equal(2, list.livKillProcessList.Items.Count)
                ' Deleting the second row of the list also drops it from ProcessTools.TreeNodes,
                ' which then holds only the child.
                list.livKillProcessList.Items(1).Selected = True
                list.btnDelete.PerformClick()
                Assert.Equal(1, list.livKillProcessList.Items.Count)
            End Using
            Assert.Equal(1, ProcessTools.TreeNodes.Count)
            ' The timer answers Yes to the confirmation raised while btnPurge runs.
            Using Answer(DialogResult.Yes)
                Run(_page, "btnPurge_ItemClick", Nothing, Nothing)
            End Using
            Assert.True(_child.WaitForExit(5000))
            Assert.False(spared.HasExited)
            ' After the purge, the child's row is gone from the tree.
            Assert.Null(ChildNode())
        Finally
            ' The spared process is killed in Finally even if an assertion failed.
            spared.Kill()
            spared.WaitForExit(5000)
        End Try
    End Sub

    <Fact>
    Public Sub SignatureCheckGivesNotFoundWithoutTheChecker()
        Run(_page, "btnFindMissing_ItemClick", Nothing, Nothing)
        ' The check writes its result into the "Hide Comments" column of each row.
        Assert.Equal("Not Signed", CStr(ChildNode().GetValue("Hide Comments")))
    End Sub

    <Fact>
    Public Sub DeleteFileAsksAndDeletesOnlyOnYes()
        FocusChild()
        Run(_page, "btnMarkNode_ItemClick", Nothing, Nothing)
        ' Answering No must keep the file. Below, DeleteFileMenu answered with Yes removes it.
        Using Answer(DialogResult.No)
            Run(_page, "btnDeleteAll_ItemClick", Nothing, Nothing)
        End Using
        Assert.True(File.Exists(_exe))
        Using Answer(DialogResult.Yes)
            Run(_page, "DeleteFileMenu_Click", Nothing, Nothing)
        End Using
        Assert.False(File.Exists(_exe))
    End Sub
End Class

''' <summary>
''' Reaches NTProcessRiskLevel, which is private, by reflection through the assembly. The base
''' priorities 4, 6, 8, 10, 13 and 24 map to the six labels that SetProcessPriority accepts.
''' </summary>
Public Class ProcessToolsRuleTests
    Private Shared Function RiskLevel(priority As Short) As String
        Return CStr(GetType(ProcessTreeView).Assembly.GetType("Interfaces.NoWin7Support.ProcessTools").GetMethod("NTProcessRiskLevel", BindingFlags.NonPublic Or BindingFlags.Static).Invoke(Nothing, New Object() {priority}))
    End Function

    <Fact>
    Public Sub BasePriorityMapsToTheLabelsThatSetPriorityKnows()
        Assert.Equal("Idle", RiskLevel(4))
        Assert.Equal("Below Normal", RiskLevel(6))
        Assert.Equal("Normal", RiskLevel(8))
        Assert.Equal("Above Normal", RiskLevel(10))
        Assert.Equal("High", RiskLevel(13))
        Assert.Equal("Realtime", RiskLevel(24))
        ' A process that is gone: the refusal is reported as False.
        Assert.False(ProcessTools.SetProcessPriority(Integer.MaxValue, RiskLevel(4)))
    End Sub

    <Fact>
    Public Sub ExecutablePathIsTakenFromAQuotedCommandLine()
        ' A quoted path is cut at its closing quote, the arguments are dropped and the result is
        ' lower-cased. Empty input gives an empty string.
        Assert.Equal("c:\program files\app\app.exe", ProcessTools.ExtractExecutablePath("""C:\Program Files\App\App.exe"" /run"))
        Assert.Equal("", ProcessTools.ExtractExecutablePath(""))
    End Sub
End Class
