' A tools page that lists each disk returned by DiskDrive.GetDisks as a row in lvCurSettings, with
' the controls of one TweakConfirmDialog per disk docked into that row's cells. For every dialog
' that has Info, the constructor builds a ScanView over a FileScanner rooted at Info.RootPath; the
' base class gets these views through GetTweakItems. As scans report entries, RefreshTotalSize
' writes each view's running size into its dialog's FooterLabel, and CreateListItem turns entries
' into lvTweaks rows. Column clicks re-sort lvTweaks, and the resize handlers give the leftover
' width to one column.
Imports DevExpress.XtraEditors

Partial Public Class TweaksPage

    Public Overrides ReadOnly Property IsBusy As String
        Get
            Return ""
        End Get
    End Property

    Public Sub New()
        ' Starting at -1 means the first click on any column takes the Else branch, so the
        ' direction is not toggled; bSortAsc keeps its default False.
        iColSort = -1
        InitializeComponent()

        lvTweakSettings.LookAndFeel.SkinName = "Stardust"
        swBackup.LookAndFeel.SkinName = "Black"
        swBackupDefaults.LookAndFeel.SkinName = "Black"
        swOpenLogFolder.LookAndFeel.SkinName = "Black"

        AddHandler swBackupDefaults.Click, AddressOf open_details

        StyleButtons()
        ' Wins must be filled before CurSettings, which sizes _tpanel and the rows from it.
        Wins = DiskDrive.GetDisks()
        ' CurSettings creates _tpanel, so it has to run before the loop below reads it.
        CurSettings()

        ' Runs after CurSettings, so this colour replaces the one CurSettings set.
        lvCurSettings.BackColor = SystemColors.ControlLightLight

        _tweaklist = New List(Of ScanView(Of DeletableEntry))()
        ' Row index for each CountLabel; it advances only when a view is created for a dialog with
        ' Info.
        Dim x As Integer = 0
        For Each twk As TweakConfirmDialog In _tpanel
            If Not twk.Info Is Nothing Then
                Dim p As New ScanView(Of DeletableEntry)(twk.TweakBox, twk.CancelButton, twk.HintLabel, New FileScanner(twk.Info.RootPath), twk.OkButton, Theme.a())
                p.Tag = twk
                _tweaklist.Add(p)
                ' Column 4 is the one cell per row that CurSettings leaves free of dialog
                ' controls.
                lvCurSettings.DockControl(p.CountLabel, 4, x)
                x += 1
            End If
        Next

        MyBase.WireUpControls()

        RetranslateControls()
        PrepareControls()

    End Sub

    ''' <summary>
    ''' Copies the inherited command array, appends an item that opens TweakOptionsForm (its
    ''' predicate always returns False) plus a Nothing entry, and writes the longer array back.
    ''' </summary>
    Private Sub PrepareControls()
        Dim actionslist As New List(Of CommandItem)()
        actionslist.AddRange(MyBase.b)
        Dim gb As CommandItem = New CommandItem("@1092", "", AddressOf OpenInfo, Function() False)
        gb.Icon = ImageLoader.b("")
        actionslist.Add(gb)

        actionslist.Add(Nothing)
        MyBase.b = actionslist.ToArray()
    End Sub

    Private Sub RetranslateControls()
        Me._headerLabel.Text = Localizator.SG.Tr("@1092", 1092)
        swBackup.Text = Localizator.SG.Tr("@4", 1297)
        swBackupDefaults.Text = Localizator.SG.Tr("@2", 1298)
        swOpenLogFolder.Text = Localizator.SG.Tr("@2", 1299)
        olvTweak.Text = Localizator.SG.Tr("@3", 1251)
        lvmuTweak.Text = Localizator.SG.Tr("@2", 1300)
        olvHint.Text = Localizator.SG.Tr("@2", 1301)
        olvDesc.Text = Localizator.SG.Tr("@7", 1302)
        lvcCurSettingsLbl.Text = Localizator.SG.Tr("@8", 1236)
        lvmcColumnNum.Text = Localizator.SG.Tr("@4", 1291)
        lvsTweak.Text = Localizator.SG.Tr("@3", 1129)
        lvsHint.Text = Localizator.SG.Tr("@7", 1303)
        lvhcSection.Text = Localizator.SG.Tr("@6", 1304)
        lvcHint.Text = Localizator.SG.Tr("@8", 1305)
        lvcHint2.Text = Localizator.SG.Tr("@7", 1306)
        olvvcSection.Text = Localizator.SG.Tr("@5", 1307)
        olvvcDefinition.Text = Localizator.SG.Tr("@5", 1308)
        lvTweakSettings.Text = Localizator.SG.Tr("@6", 1309)

        MyBase.c = Localizator.SG.Tr("@1", 1092)
    End Sub

    Private Sub StyleButtons()
        swOpenLogFolder.Appearance.Options.UseForeColor = True
        swOpenLogFolder.LookAndFeel.UseDefaultLookAndFeel = False
        swOpenLogFolder.Appearance.ForeColor = Theme.lvFrColors2
        swBackup.Appearance.Options.UseForeColor = True
        swBackup.LookAndFeel.UseDefaultLookAndFeel = False
        swBackup.Appearance.ForeColor = Theme.lvFrColors2
    End Sub

    ''' <summary>
    ''' Wired to swBackupDefaults.Click in the constructor; it only forwards to OpenInfo.
    ''' </summary>
    Private Shared Sub open_details(ByVal sender As Object, ByVal e As EventArgs)
        OpenInfo()

    End Sub

    ''' <summary>
    ''' Shown modally, so the caller waits until the form closes.
    ''' </summary>
    Private Shared Sub OpenInfo()
        Dim fr As Form = New TweakOptionsForm()
        fr.ShowDialog()
    End Sub

    ''' <summary>
    ''' Builds one row per disk with eight sub-items (volume label in 1, formatted size in 2), then
    ''' docks dialog controls into columns 0, 3, 5, 6 and 7 of row i. With no disks, the arrays are
    ''' empty and both loops are skipped.
    ''' </summary>
    Private Sub CurSettings()
        lvCurSettings.BackColor = Theme.lvColors2
        lvCurSettings.ForeColor = Theme.lvFrColors2

        lvCurSettings.Items.Clear()

        ' Declared with the upper bound Wins.Length - 1, so it holds exactly one item per disk.
        Dim lvi(Wins.Length - 1) As ListViewItem

        _tpanel = New TweakConfirmDialog(Wins.Length - 1) {}

        For i As Integer = 0 To Wins.Length - 1
            _tpanel(i) = New TweakConfirmDialog(Wins(i))
            lvi(i) = New ListViewItem(New String() {"", Wins(i).VolumeLabel, Wins(i).FormattedSize & "", "", "", "", "", ""})
        Next
        lvCurSettings.Items.AddRange(lvi)

        For i As Integer = 0 To Wins.Length - 1
            lvCurSettings.DockControl(_tpanel(i).TweakBox, 0, i)
            lvCurSettings.DockControl(_tpanel(i).HintLabel, 3, i)
            lvCurSettings.DockControl(_tpanel(i).FooterLabel, 5, i)
            lvCurSettings.DockControl(_tpanel(i).CancelButton, 6, i)
            lvCurSettings.DockControl(_tpanel(i).OkButton, 7, i)
        Next

    End Sub

    Protected Overrides Function GetTweakItems() As List(Of ScanView(Of DeletableEntry))
        Return _tweaklist
    End Function

    Protected Overrides Function GetPageKey() As String
        Return ""
    End Function

    Protected Overrides Function GetSecondaryButton() As SimpleButton
        Return swOpenLogFolder
    End Function

    Protected Overrides Function GetPrimaryButton() As SimpleButton
        Return swBackup
    End Function

    Protected Overrides Function GetDependencies() As IEnumerable(Of String)
        Return New String() {"@4"}
    End Function

    Protected Overrides Sub RunTasks()
        Theme.colProfile.Clear("@3")
        MyBase.RunTasks()
    End Sub

    Protected Overrides Function CanFilter() As Boolean
        Return True
    End Function

    ''' <summary>
    ''' Scanner callbacks can arrive off the UI thread; the method re-invokes itself on the UI
    ''' thread and returns, so the base call runs once, from the marshalled call.
    ''' </summary>
    Protected Overrides Sub RefreshTotalSize(ByVal a As Object, ByVal t As DeletableEntry)

        If InvokeRequired Then
            Invoke(New MethodInvoker(Sub() RefreshTotalSize(a, t)))
            Return
        Else
            SyncLock lvTweaks
                Dim p As ScanView(Of DeletableEntry) = CType(a, ScanView(Of DeletableEntry))
                Dim ct As TweakConfirmDialog = CType(p.Tag, TweakConfirmDialog)
                ' Sums the sizes of every item in the view, not just t. For example, 2500000 in
                ' total gives "2.5 MB".
                ct.FooterLabel.Text = String.Format("{0} MB", p.Items.Sum(Function(x) x.Size) / 1000000)
            End SyncLock
        End If
        MyBase.RefreshTotalSize(a, t)
    End Sub

    Protected Overrides Function CreateListItem(ByVal twk As DeletableEntry) As ListViewItem
        ' For example, a size of 1536 gives "1.54 KB"; NumericColumnComparer strips the " KB"
        ' again when sorting column 2.
        Dim st As String = String.Format("{0:N2} KB", twk.Size / 1000.0)
        ' Sub-items are blank, path, size, description and file name, so column 2 holds the size
        ' text.
        Dim lvitm = New ListViewItem(New String() {"", twk.FullPath, st, twk.Description, twk.FileName})
        lvitm.ToolTipText = twk.Description
        lvitm.Tag = twk
        lvitm.Checked = twk.Value
        ' Uses the override below, so the item name is the entry's full path.
        lvitm.Name = Me.GetItemName(twk)

        Return lvitm
    End Function

    Protected Overrides Sub Expand()
        MyBase.Expand()
        OnGrowing()

    End Sub

#Region "Dynamic resize"
    Private Sub lvTweaks_Resize(ByVal sender As Object, ByVal e As EventArgs)
        ' Gives the description column whatever width the other columns leave, minus a fixed 30
        ' pixels. For example, 800 wide with others totalling 500 gives 270.
        olvDesc.Width = lvTweaks.Width - lvmuTweak.Width - olvHint.Width - olvTweak.Width - lvcColumnNum.Width - 30
    End Sub

    Private Sub lvCurSettings_Resize(ByVal sender As Object, ByVal e As EventArgs)
        Dim extraMargin As Integer = 15
        ' The margin doubles once lvTweaks holds more than seven items.
        If lvTweaks.Items.Count > 7 Then extraMargin = 30
        lvhcSection.Width = lvCurSettings.Width - lvmcColumnNum.Width - lvsTweak.Width - lvsHint.Width - lvcHint.Width - lvcHint2.Width - olvvcSection.Width - olvvcDefinition.Width - extraMargin
    End Sub
#End Region

    Protected Overrides Function GetResultsList() As DockedListView
        Return lvTweaks
    End Function

    Protected Overrides Function GetShowAllButton() As Control
        Return lvTweakSettings
    End Function

    Protected Overrides Function GetItemName(twk As DeletableEntry) As String
        Return twk.FullPath
    End Function

#Region "Sort"

    Private iColSort As Integer
    Private bSortAsc As Boolean
    ' Fires when a column is clicked.
    Private Sub lvTweaks_ColumnClick(ByVal sender As Object, ByVal e As ColumnClickEventArgs)
        ' Clicking the same column again flips the direction; a new column keeps the current
        ' direction.
        If iColSort = e.Column Then ' We clicked a column with the same index as last time.
            bSortAsc = Not bSortAsc ' Toggle the sort direction.
        Else
            iColSort = e.Column
        End If


        ' Column 2 is the size column filled by CreateListItem, so it gets the numeric comparer.
        If e.Column = 2 Then
            lvTweaks.ListViewItemSorter = New NumericColumnComparer(e.Column, bSortAsc)
        Else
            lvTweaks.ListViewItemSorter = New ColumnComparer(e.Column, bSortAsc)
        End If

        ' Sort the items given the new sorting information.
        lvTweaks.Sort()

    End Sub

#End Region

    ''' <summary>
    ''' Filled once in the constructor and returned as-is by GetTweakItems.
    ''' </summary>
    Private _tweaklist As List(Of ScanView(Of DeletableEntry))

    Private Wins As DiskDrive()

    ''' <summary>
    ''' Indexed in step with Wins: _tpanel(i) belongs to disk i and row i of lvCurSettings.
    ''' </summary>
    Private _tpanel As TweakConfirmDialog()

    ''' <summary>
    ''' Orders rows by the ordinal text of one sub-item; ascending False negates the result.
    ''' </summary>
    Private Class ColumnComparer
        Implements IComparer

        Private col As Integer
        Private ascending As Boolean

        Public Sub New(ByVal column As Integer, ByVal isAscending As Boolean)
            col = column
            ascending = isAscending
        End Sub

        ' Compare the items in the appropriate column
        ' for objects x and y.
        Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
            ' The sign multiplier: 1 keeps CompareOrdinal's order, -1 reverses it.
            Dim n As Integer = If(ascending, 1, -1)
            Return n * String.CompareOrdinal(DirectCast(x, ListViewItem).SubItems(col).Text, DirectCast(y, ListViewItem).SubItems(col).Text)
        End Function

    End Class

    ''' <summary>
    ''' Orders rows by the number in a sub-item such as "1.54 KB", falling back to ordinal text.
    ''' </summary>
    Private Class NumericColumnComparer
        Implements IComparer

        Private col As Integer
        Private ascending As Boolean

        Public Sub New(ByVal column As Integer, ByVal isAscending As Boolean)
            col = column
            ascending = isAscending
        End Sub

        ' Compare the items in the appropriate column
        ' for objects x and y.
        Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
            Dim n As Integer = If(ascending, 1, -1)
            Try
                'Data is numeric so sort numerically
                Dim r1 As Double = Double.Parse(DirectCast(x, ListViewItem).SubItems(col).Text.Replace(" KB", ""))
                Dim r2 As Double = Double.Parse(DirectCast(y, ListViewItem).SubItems(col).Text.Replace(" KB", ""))
                Dim result As Integer = r2.CompareTo(r1)
                Return n * result
            Catch
                ' One or both cannot be parsed to a number, so sort alphabetically
                Dim result As Integer = String.Compare(DirectCast(x, ListViewItem).SubItems(col).Text, DirectCast(y, ListViewItem).SubItems(col).Text, StringComparison.Ordinal)
                Return n * result
            End Try
        End Function
    End Class

End Class
