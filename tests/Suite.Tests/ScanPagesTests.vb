' Builds a TeaForm, shows one of its scan pages and runs a single scan row from start to finish.
' The registry page runs against a key the test creates under HKCU\Software. The disk-cleanup page
' runs against a drive record that points at a temporary folder. A class fixture points the store
' of unticked findings at a temporary folder once for the class and deletes the folder at the end.
' Pages are found by searching the window's ItemStackPanels, and results are awaited by polling
' because rows scan on their own threads.
Imports System.IO
Imports System.Reflection
Imports System.Threading
Imports Microsoft.Win32
Imports Interfaces.NoWin7Support

' The registry-scan and disk-cleanup pages as the main window holds them.
Public Class ScanPagesTests
    Implements IClassFixture(Of DataFolder)

    ' The rows keep the unticked findings under the first folder they are given: a folder of the tests', not the user's data folder.
    Public NotInheritable Class DataFolder
        Implements IDisposable
        ''' <summary>
        ''' The folder is created in the field initializer, before the constructor hands it to
        ''' ForDirectory.
        ''' </summary>
        Private ReadOnly _folder As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "scanpages" & Guid.NewGuid().ToString("N"))).FullName

        Public Sub New()
            ' xUnit builds the class fixture once, before the first test of the class, so every
            ' page sees this folder.
            Scaners.Base.UnselectedItems.ForDirectory(_folder)
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Directory.Delete(_folder, True)
        End Sub
    End Class

    ''' <summary>
    ''' Returns the first panel of type T found in any ItemStackPanel among the window's pages, or
    ''' Nothing. Pages of other kinds are skipped.
    ''' </summary>
    Private Shared Function PanelOf(Of T As Control)(form As TeaForm) As T
        For Each page As Control In form.Pages
            Dim stack = TryCast(page, ItemStackPanel)
            If stack Is Nothing Then Continue For
            For Each panel As Control In stack.Panels
                If TypeOf panel Is T Then Return DirectCast(panel, T)
            Next
        Next
        Return Nothing
    End Function

    <Fact>
    Public Sub RegistryScanRowListsItsFindingAndApplyRemovesOnlyTheTickedOne()
        ' Mono's registry gives key names in lower case; the scanner reports an HKCU\Software key without values.
        Dim name As String = "scanpage" & Guid.NewGuid().ToString("N")
        ' Only the subkey is created. The parent key, which holds no values, is the one the
        ' scanner is expected to report.
        Registry.CurrentUser.CreateSubKey("Software\" & name & "\empty").Close()
        Try
            Using form As New TeaForm()
                form.Show()
                form.ShowPageOf(GetType(TweakPage))
                Dim page As TweakPage = PanelOf(Of TweakPage)(form)
                Dim rows As List(Of ScanView(Of RegistryFinding)) = Field(Of List(Of ScanView(Of RegistryFinding)))(page, "ControlsList")
                ' Only the row at index 6 is ticked by the test before the run starts.
                Dim row As ScanView(Of RegistryFinding) = rows(6)
                DirectCast(row.StartControl, CheckBox).Checked = True
                page.StartRun()
                Dim results As DockedListView = Field(Of DockedListView)(page, "ListView2")
                ' Findings are matched by a Hive equal to the GUID-based name, which no other key
                ' has.
                Dim ours As Func(Of ListViewItem, Boolean) = Function(i) DirectCast(i.Tag, RegistryFinding).Hive = name
                Dim apply As DevExpress.XtraEditors.SimpleButton = Field(Of DevExpress.XtraEditors.SimpleButton)(page, "bImportList")
                ' the rows scan on threads of their own and report through the window
                Assert.True(WaitFor(Function() rows.All(Function(r) Not r.Active) AndAlso apply.Enabled AndAlso results.Items.Cast(Of ListViewItem)().Any(ours), 60))
                ' The second column holds the key's path with an upper-case SOFTWARE prefix.
                Assert.Equal("SOFTWARE\" & name, results.Items.Cast(Of ListViewItem)().First(ours).SubItems(1).Text)

                ' Only the test's own finding is ticked, so applying must leave every other
                ' finding alone.
                For Each item As ListViewItem In results.Items
                    item.Checked = ours(item)
                Next
                apply.PerformClick()
                Assert.Null(Registry.CurrentUser.OpenSubKey("Software\" & name))
                Assert.False(results.Items.Cast(Of ListViewItem)().Any(ours))
            End Using
        Finally
            ' Passing False to DeleteSubKeyTree keeps cleanup from throwing when applying has
            ' already removed the key.
            Registry.CurrentUser.DeleteSubKeyTree("Software\" & name, False)
        End Try
    End Sub

    <Fact>
    Public Sub DiskCleanupHasOneRowPerDriveAndScansIt()
        ' DiskDrive's WMI query text is hidden, so the machine lists no drive: the page is given one for a folder.
        Dim folder As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "scanpage" & Guid.NewGuid().ToString("N"))).FullName
        ' GetDisks runs first so that the private static list is filled before the test adds to
        ' it.
        DiskDrive.GetDisks()
        Dim drives = CType(GetType(DiskDrive).GetField("disks", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing), List(Of DiskDrive))
        Dim drive As New DiskDrive("scan test", "", 1, folder)
        drives.Add(drive)
        Try
            Using form As New TeaForm()
                form.Show()
                form.ShowPageOf(GetType(TweaksPage))
                Dim page As TweaksPage = PanelOf(Of TweaksPage)(form)
                Dim rows As List(Of ScanView(Of DeletableEntry)) = Field(Of List(Of ScanView(Of DeletableEntry)))(page, "_tweaklist")
                ' Rows map to drives through their Tag, a TweakConfirmDialog whose Info is the
                ' drive object. Single asserts that exactly one row belongs to the added drive.
                Dim row As ScanView(Of DeletableEntry) = rows.Single(Function(r) DirectCast(r.Tag, TweakConfirmDialog).Info Is drive)
                Assert.Contains(Field(Of DockedListView)(page, "lvCurSettings").Items.Cast(Of ListViewItem)(), Function(i) i.SubItems(1).Text = "scan test")
                For Each other In rows
                    ' Every other row is unticked, so the run covers only the temporary folder.
                    DirectCast(other.StartControl, CheckBox).Checked = other Is row
                Next
                Dim completed As Boolean = False
                AddHandler row.Completed, Sub() completed = True
                Dim started As DateTime = DateTime.Now
                page.StartRun()
                Assert.True(WaitFor(Function() completed AndAlso Not row.Active, 60))
                ' the page's last-run date stays a date beside its run count
                Assert.InRange(FlagStore.GetValue(Of DateTime)("@4", DateTime.MinValue), started, DateTime.Now)
                Assert.True(row.StartControl.Enabled)
                ' the size column sorts by the number before its unit
                Dim results = Field(Of DockedListView)(page, "lvTweaks")
                ' The three sizes are added out of order and shown in KB with a divisor of 1000,
                ' so 2000 bytes reads "2.00 KB". Sorted as text, "10.00 KB" would come before
                ' "2.00 KB"; the expected order proves a numeric sort.
                For Each size As Long In {300000, 2000, 10000}
                    results.Items.Add(CType(GetType(TweaksPage).GetMethod("CreateListItem", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(page, New Object() {New DeletableEntry(True, folder, size, "", "")}), ListViewItem))
                Next
                Run(page, "lvTweaks_ColumnClick", results, New ColumnClickEventArgs(2))
                Assert.Equal({"2.00 KB", "10.00 KB", "300.00 KB"}, results.Items.Cast(Of ListViewItem)().Select(Function(i) i.SubItems(2).Text))
            End Using
        Finally
            ' The drive is removed from the shared static list so that later tests do not see it.
            drives.Remove(drive)
            Directory.Delete(folder, True)
        End Try
    End Sub

End Class
