' Each test seeds the registry (current user, local machine or classes root) or a temporary file
' with a uniquely named entry. It then runs one page or helper against that entry and removes the
' entry in Finally. Private fields and methods are reached by reflection, through Hidden and
' Field. Dialogs raised during an action are answered by Answering, whose timer ticks inside the
' modal loop, so a test can count the boxes an action raised and read their titles. Pages are
' hosted in a plain form or built directly, and loaded through IListHost.
Imports System.Data
Imports System.Drawing
Imports System.IO
Imports System.Reflection
Imports Microsoft.Win32
Imports Interfaces.NoWin7Support

' Startup manager, system items, file types, services and WMI lists.
Public Class StartupTests
    ''' <summary>
    ''' Static is included so the same flags also find static members such as Lowlight and Drug.
    ''' </summary>
    Private Const Hidden As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance Or BindingFlags.Static

    ' Answers every dialog that opens on this thread while action runs (message boxes, confirmations); gives their count
    ' and adds their titles to the list given.
    Private Shared Function Answering(result As DialogResult, action As Action, Optional titles As List(Of String) = Nothing) As Integer
        ' The set counts each box once, even though DialogResult is set again on every tick while
        ' the box stays open.
        Dim answered As New HashSet(Of Form)
        ' The timer is started before the action, because a modal box blocks the action until it
        ' is answered. The ticks then run inside that box's loop.
        Using timer As New Timer With {.Interval = 50}
            AddHandler timer.Tick, Sub()
                                       ' ToArray takes a snapshot, because OpenForms changes as
                                       ' boxes close.
                                       For Each form As Form In Application.OpenForms.Cast(Of Form)().ToArray()
                                           If form.Modal Then
                                               ' With no list passed, titles?. skips recording but
                                               ' the box is still counted and answered.
                                               If answered.Add(form) Then titles?.Add(form.Text)
                                               form.DialogResult = result
                                           End If
                                       Next
                                   End Sub
            timer.Start()
            action()
        End Using
        Return answered.Count
    End Function

    Private Shared Function Unique(prefix As String) As String
        ' Twelve hex characters of a GUID follow the prefix, keeping names from clashing across
        ' runs.
        Return prefix & Guid.NewGuid().ToString("N").Substring(0, 12)
    End Function

    <Fact>
    Public Sub StartupPageListsTheRunEntriesTheScannerFinds()
        ' The Run-key names are hidden (blank): the scanner reads the values of the user's registry root.
        Dim name As String = Unique("zzRun")
        Dim exe As String = Path.Combine(Path.GetTempPath(), name & ".exe")
        File.WriteAllText(exe, "")
        ' The value includes an argument, so the scanner must split it off: column 6 has to equal
        ' the bare path, without " /tray".
        Registry.CurrentUser.SetValue(name, exe & " /tray")
        Try
            Using page As New ProgramListForm(), host As New Form()
                host.Controls.Add(page)
                host.Show()
                CType(page, IListHost).Load()
                ' Column 1 holds the name, 5 the enabled flag and 6 the program path. The scanner
                ' may return more than one row for the name, so all of them are checked.
                Dim rows = Field(Of DataTable)(page, "table").Rows.Cast(Of DataRow)().Where(Function(r) CStr(r(1)) = name).ToList()
                Assert.NotEmpty(rows)
                Assert.Contains(rows, Function(r) CBool(r(5)))
                Assert.All(rows, Sub(r) Assert.Equal(exe, CStr(r(6))))

                ' Reload (toolbar) lists again without asking; Remove (row menu) asks before deleting the entry
                Field(Of DevExpress.XtraGrid.Views.Grid.GridView)(page, "view").SelectRow(Field(Of DataTable)(page, "table").Rows.IndexOf(rows(0)))
                Dim reloadButton As ToolStripItem = ViewOf(page, Field(Of Object)(page, "itemReload"))
                ' Reload must raise no box at all, so the count is 0.
                Assert.Equal(0, Answering(DialogResult.No, AddressOf reloadButton.PerformClick))
                ' Remove must raise one box. Answering No keeps the entry, which the next line
                ' checks.
                Assert.Equal(1, Answering(DialogResult.No, AddressOf Field(Of DevExpress.XtraGrid.GridControl)(page, "grid").ContextMenuStrip.Items(3).PerformClick))
                Assert.Contains(Field(Of DataTable)(page, "table").Rows.Cast(Of DataRow)(), Function(r) CStr(r(1)) = name)
                ' Know more (row menu) shows the entry's file under the entry's name
                Dim titles As New List(Of String)
                ' The entry's name is expected as the title of the only box that opens.
                Assert.Equal(1, Answering(DialogResult.OK, AddressOf Field(Of DevExpress.XtraGrid.GridControl)(page, "grid").ContextMenuStrip.Items(1).PerformClick, titles))
                Assert.Equal({name}, titles)
            End Using
        Finally
            Registry.CurrentUser.DeleteValue(name, False)
            File.Delete(exe)
        End Try
    End Sub

    <Fact>
    Public Sub ScanMarksEntriesMissingFromTheSnapshotAsNew()
        Dim known As String = Unique("zzKnown"), fresh As String = Unique("zzNew")
        Registry.CurrentUser.SetValue(known, "/opt/" & known & ".exe")
        Registry.CurrentUser.SetValue(fresh, "/opt/" & fresh & ".exe")
        Try
            Dim scanner As New StartupScanner()
            ' The snapshot is replaced by reflection with only the known entry's path, so the
            ' fresh entry is missing from it.
            GetType(StartupScanner).GetField("knownEntries", Hidden).SetValue(scanner, New String() {"/opt/" & known & ".exe"})
            scanner.Scan()
            Dim enabled = scanner.Items.Where(Function(i) i.Checked).ToList()
            ' Assert.All passes on an empty list, so the Contains below makes sure the fresh entry
            ' was really listed.
            Assert.All(enabled.Where(Function(i) i.Text = fresh), Sub(i) Assert.Equal(Color.Red, i.BackColor))
            Assert.All(enabled.Where(Function(i) i.Text = known), Sub(i) Assert.NotEqual(Color.Red, i.BackColor))
            Assert.Contains(enabled, Function(i) i.Text = fresh)
        Finally
            Registry.CurrentUser.DeleteValue(known, False)
            Registry.CurrentUser.DeleteValue(fresh, False)
        End Try
    End Sub

    <Fact>
    Public Sub CommandLinesResolveToTheProgramPath()
        ' The variable is expanded and the argument after the space is dropped.
        Environment.SetEnvironmentVariable("ZZ_APPS", "/opt/zzapps")
        Assert.Equal("/opt/zzapps/tool.exe", PathResolver.ResolvePath("%ZZ_APPS%/tool.exe /background"))
        Assert.Equal("", PathResolver.ResolvePath(""))
        Dim temp As String = Path.GetTempFileName()
        Try
            ' PathResolver2 returns an existing path in lower case.
            Assert.Equal(temp.ToLower, PathResolver2.ResolvePath(temp))
        Finally
            File.Delete(temp)
        End Try
    End Sub

    <Fact>
    Public Sub AppliedNamesAndIconsAreListedAgainAndRestoreDropsThem()
        Dim key As String = Unique("zzItem")
        Dim lowlight As MethodInfo = GetType(ItemListForm).GetMethod("Lowlight", Hidden)
        ' The overload with nine parameters is picked because more than one method is named Drug.
        Dim drug As MethodInfo = GetType(ItemListForm).GetMethods(Hidden).Single(Function(m) m.Name = "Drug" AndAlso m.GetParameters().Length = 9)
        Try
            Using list As New ListView(), images As New ImageList()
                ' a row changed on the page: new name and icon, waiting to be applied
                list.Items.Add(New ListViewItem(New String() {"Renamed", key, "", "/icons/custom.ico", "3", "/icons/default.ico", "0", "", "[in_DC_True", "Original"}))
                ' Lowlight turns the "[in_DC_True" marker into "[in_DC_Done".
                lowlight.Invoke(Nothing, New Object() {list})
                Assert.Equal("[in_DC_Done", list.Items(0).SubItems(8).Text)

                ' Drug appends a row, Items(1), that must carry the applied name, icon and index.
                drug.Invoke(Nothing, New Object() {list, images, "Original", key, "", "/icons/default.ico", "0", "", ""})
                Dim listed As ListViewItem = list.Items(1)
                Assert.Equal("Renamed", listed.Text)
                Assert.Equal("/icons/custom.ico", listed.SubItems(3).Text)
                Assert.Equal("3", listed.SubItems(4).Text)

                ' restored on the page (default icon, original name) and applied
                listed.Text = "Original"
                listed.SubItems(3).Text = ""
                listed.SubItems(8).Text = "[in_DC_True"
                lowlight.Invoke(Nothing, New Object() {list})
                drug.Invoke(Nothing, New Object() {list, images, "Original", key, "", "/icons/default.ico", "0", "", ""})
                Assert.Equal("Original", list.Items(2).Text)
                Assert.Equal("", list.Items(2).SubItems(3).Text)
            End Using
        Finally
            ' Cleanup removes whatever was stored for the key; False keeps it from throwing if
            ' nothing was written.
            Registry.CurrentUser.DeleteSubKeyTree(FlagStore.KeyPath & "\ItemStore\Keys\" & key, False)
        End Try
    End Sub

    <Fact>
    Public Sub RestoreOfAFileTypeIconPutsTheSavedIconBack()
        Dim progId As String = Unique("zzType")
        ' The key must exist before WriteDefaultValue runs; the RegistryKey that CreateSubKey
        ' returns is disposed at once.
        Registry.ClassesRoot.CreateSubKey(progId).Dispose()
        Try
            ShellRegistry.WriteDefaultValue(progId, "%SystemRoot%\saved.ico,2")
            ' DoNotExpandEnvironmentNames returns %SystemRoot% unexpanded, which shows the value
            ' was stored exactly as written.
            Assert.Equal("%SystemRoot%\saved.ico,2", Registry.ClassesRoot.OpenSubKey(progId).GetValue("", Nothing, RegistryValueOptions.DoNotExpandEnvironmentNames))
            ' The location is split at the comma into path and index, keeping the path's case.
            Assert.Equal(New String() {"C:\icons\saved.ico", "2"}, ShellIconExtractor.SplitIconLocation("C:\icons\saved.ico,2"))

            Using page As New ShellExtensionsForm()
                Dim list = Field(Of ListView)(page, "lvDpb")
                ' Reading Handle creates the list's window; the page itself is never shown.
                Assert.NotEqual(IntPtr.Zero, list.Handle)
                ' Column 2 holds the changed icon and column 4 the saved one. CheckItems and then
                ' cDpbDel must copy the saved value into column 2 and clear column 4.
                list.Items.Add(New ListViewItem(New String() {"." & progId, "type", """/icons/changed.ico"",1", progId, """/icons/saved.ico"",2"}))
                list.Items(0).Selected = True
                Run(page, "CheckItems", Nothing, Nothing)
                Run(page, "cDpbDel", Nothing, Nothing)
                Assert.Equal("""/icons/saved.ico"",2", list.Items(0).SubItems(2).Text)
                Assert.Equal("", list.Items(0).SubItems(4).Text)
            End Using
        Finally
            Registry.ClassesRoot.DeleteSubKeyTree(progId, False)
        End Try
    End Sub

    <Fact>
    Public Sub ServicesPageListsServicesWithStatusAndStartType()
        Dim name As String = Unique("zzSvc")
        Using key As RegistryKey = Registry.LocalMachine.CreateSubKey("SYSTEM\CurrentControlSet\Services\" & name)
            key.SetValue("DisplayName", name & " display")
            ' A Status of 4 is expected to read as ServiceControllerStatus.Running, whose value is
            ' also 4.
            key.SetValue("Start", 4, RegistryValueKind.DWord)
            key.SetValue("ImagePath", "/usr/sbin/" & name)
            key.SetValue("Status", 4, RegistryValueKind.DWord)
        End Using
        Try
            Dim page As New PopulatorListPage("services", New String() {"Name"}, Sub(p, list, images) p.RefreshServices(list, images))
            ' Any boxes raised while loading are answered with OK so that the load can finish.
            Answering(DialogResult.OK, AddressOf CType(page, IListHost).Load)
            Dim row As ListViewItem = page.MainList.Items.Cast(Of ListViewItem)().Single(Function(i) i.Text = name & " display")
            Assert.Equal(FileListPopulator.GetStatusText(ServiceProcess.ServiceControllerStatus.Running), row.SubItems(1).Text)
            Assert.Equal(Localizator.SG.Tr("Это", 1779), row.SubItems(2).Text)
            Assert.Equal("/usr/sbin/" & name, row.SubItems(3).Text)
            ' Column 5 holds the key name. Case is ignored because the registry may return key
            ' names in lower case.
            Assert.Equal(name, row.SubItems(5).Text, ignoreCase:=True)
        Finally
            Registry.LocalMachine.DeleteSubKeyTree("SYSTEM\CurrentControlSet\Services\" & name, False)
        End Try
    End Sub

    <Fact>
    Public Sub StartupCommandsPageFillsFromWmi()
        ' GetTempFileName creates a file. The move gives it the same name plus ".exe", so the
        ' machine-wide entry points at a file that exists.
        Dim name As String = Unique("zzCmd"), machineWide As String = Unique("zzAll"), file As String = Path.GetTempFileName() & ".exe"
        IO.File.Move(file.Substring(0, file.Length - 4), file)
        Using key As RegistryKey = Registry.CurrentUser.CreateSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Run")
            key.SetValue(name, "/opt/" & name & ".exe -x")
        End Using
        Using key As RegistryKey = Registry.LocalMachine.CreateSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Run")
            key.SetValue(machineWide, file)
        End Using
        Try
            Dim page As New PopulatorListPage("startup commands", New String() {"Name"}, Sub(p, list, images) p.PopulateListView2(list, images))
            CType(page, IListHost).Load()
            Dim row As ListViewItem = page.MainList.Items.Cast(Of ListViewItem)().Single(Function(i) i.Text = name)
            Assert.Equal("/opt/" & name & ".exe -x", row.SubItems(1).Text)
            ' The user entry's file does not exist: its row is drawn in maroon and has no date.
            Assert.Equal(Color.Maroon, row.ForeColor)
            Assert.Equal("", row.SubItems(5).Text)
            ' the machine-wide entry is listed too; its date and existence come from its command's file
            Dim machineRow As ListViewItem = page.MainList.Items.Cast(Of ListViewItem)().Single(Function(i) i.Text = machineWide)
            Assert.Equal(IO.File.GetLastWriteTime(file).ToShortDateString(), machineRow.SubItems(5).Text)
            ' Column 4 must differ between the user entry and the machine-wide one.
            Assert.NotEqual(row.SubItems(4).Text, machineRow.SubItems(4).Text)
            Assert.Equal("unknown", machineRow.SubItems(7).Text)
        Finally
            ' Each Run key is opened writable, and False keeps DeleteValue from throwing if the
            ' value is already gone.
            Registry.CurrentUser.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Run", True).DeleteValue(name, False)
            Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Run", True).DeleteValue(machineWide, False)
            IO.File.Delete(file)
        End Try
    End Sub
End Class
