' Builds a registry-tweak page from seven scan rows. Each row pairs one scanner with a start
' control, a status label, a count label and two buttons. The rows are laid out in a grid inside
' ListView1, and the findings are listed in ListView2, whose check boxes write straight through to
' each finding's IBooleanTweaker value. TaskRunnerBase drives the page through the overrides
' below, which supply the row list, buttons, result list and item keys. In the constructor,
' ControlsList must be filled before Initialize enumerates it.
Imports Interfaces
Imports System.IO

Public Class TweakPage
    Inherits TaskRunnerBase(Of RegistryFinding)

    Public Overrides ReadOnly Property IsBusy() As String
        Get
            Return "Optimization"
        End Get
    End Property

    Public Sub New()
        InitializeComponent()
        ControlsList = New List(Of ScanView(Of RegistryFinding))
        ' Row order here sets grid order: the first ScanView lands in row 0 and the RunKeyScanner
        ' row in row 2.
        ControlsList.AddRange(New ScanView(Of RegistryFinding)() {New ScanView(Of RegistryFinding)(RInternetConnection, EInternetConnection, Me.InternetConnectionLabel, New RegistryScanner(), Me.DService, Theme.a()), New ScanView(Of RegistryFinding)(Me.RBluetooth, Me.EBluetooth, Me.BluetoothLabel, New InvalidValueScanner(), Me.DGroups, Theme.a()), New ScanView(Of RegistryFinding)(Me.RAdapters, Me.EAdapter, Me.AdapterLabel, New RunKeyScanner(), Me.DDevicesStarter, Theme.a()), New ScanView(Of RegistryFinding)(RRouter, ERouter, RouterLabel, New ShellRegistryScanner(), RSystemTo, Theme.a()), New ScanView(Of RegistryFinding)(RPrinter, EPrinter, PrinterLabel, New RegistryCleaner(), RSystemConfiguration, Theme.a()), New ScanView(Of RegistryFinding)(RPicture, EPicture, Me.PictureLabel, New StartupKeyScanner(), RDevicesStarter, Theme.a()), New ScanView(Of RegistryFinding)(RItunes, EItunes, ItunesLabel, New StartupRegistryScanner(), DUsers, Theme.a())})
        MyBase.WireUpControls()
        Initialize()
        ' Runs after Initialize, so this back colour replaces the themed one set there.
        ListView1.BackColor = Drawing.SystemColors.ControlLightLight
        cRestorePoint.Launcher = New RegistryBackupLauncher(Theme.__n7902699be42c8a8e46fbbb45, "Defender")
        bRemoveAll.Launcher = New FileRunLauncher(Theme.__ne7f6c011776e8db7cd330b54, "Temp")
        ' CreateDirectory also creates any missing parent folders, so the launcher's folder exists
        ' before first use.
        If Not Directory.Exists(Theme.__ne7f6c011776e8db7cd330b54) Then
            Directory.CreateDirectory(Theme.__ne7f6c011776e8db7cd330b54)
        End If
        InitializeLocalizator()
        CreateButtons()
    End Sub

    Private Sub CreateButtons()
        ' Copies the base command items and appends to them, then assigns a new array, so existing
        ' entries stay first and in their order.
        Dim items As List(Of CommandItem) = New List(Of CommandItem)()
        items.AddRange(MyBase.b)
        items.Add(New CommandItem("", "", AddressOf ConfirmRestorePoint, Function() False) With {.Icon = ImageLoader.b("")})
        ' A Nothing entry is appended after the restore-point command.
        items.Add(Nothing)
        MyBase.b = items.ToArray()
    End Sub

    Private Sub ConfirmRestorePoint()
        ' Any answer other than Yes, including closing the dialog, leaves the restore point
        ' untouched.
        If ConfirmDialog.b("") <> DialogResult.Yes Then
            Return
        End If
        cRestorePoint.PerformClick()
    End Sub

    Private Sub InitializeLocalizator()
        _headerLabel.Text = Localizator.SG.Tr("Wizard", 1349)
        RBluetooth.Properties.Caption = Localizator.SG.Tr("re-enable", 1350)
        RAdapters.Properties.Caption = Localizator.SG.Tr("re-enable", 1351)
        RRouter.Properties.Caption = Localizator.SG.Tr("re-enable", 1352)
        RPrinter.Properties.Caption = Localizator.SG.Tr("re-enable", 1353)
        RItunes.Properties.Caption = Localizator.SG.Tr("renew", 1354)
        ' One translated string is fetched once and shared by all seven enable buttons;
        ' disableText below works the same way for the seven disable buttons.
        Dim enableText As String = Localizator.SG.Tr("Enable", 1307)
        EInternetConnection.Text = enableText
        Me.EBluetooth.Text = enableText
        Me.EAdapter.Text = enableText
        ERouter.Text = enableText
        EPrinter.Text = enableText
        Me.EPicture.Text = enableText
        EItunes.Text = enableText
        Dim disableText As String = Localizator.SG.Tr("Disable", 1236)
        RDevicesStarter.Text = disableText
        RSystemConfiguration.Text = disableText
        RSystemTo.Text = disableText
        DDevicesStarter.Text = disableText
        DGroups.Text = disableText
        DService.Text = disableText
        DUsers.Text = disableText
        bExportList.Text = Localizator.SG.Tr("Restore", 1297)
        bImportList.Text = Localizator.SG.Tr("Import", 1299)
        ColumnHeader1.Text = Localizator.SG.Tr("Category", 1355)
        ColumnHeader10.Text = Localizator.SG.Tr("Description", 1356)
        ColumnHeader11.Text = Localizator.SG.Tr("Use", 1357)
        ColumnHeader12.Text = Localizator.SG.Tr("Ïðåâðàòèòü", 1307)
        ColumnHeader2.Text = Localizator.SG.Tr("", 1308)
        RestorePointLabel.Text = Localizator.SG.Tr("ÐÀÇÐÅØÈÒÜ", 1236)
        ColumnHeader4.Text = Localizator.SG.Tr("Title", 1251)
        ColumnHeader5.Text = Localizator.SG.Tr("File", 1301)
        ColumnHeader6.Text = Localizator.SG.Tr("Date", 1241)
        bRemove.Text = Localizator.SG.Tr("Delete", 1309)
        Me.c = Localizator.SG.Tr("Parameters tweaks", 1349)
    End Sub

    Private Sub Initialize()
        ListView1.BackColor = Theme.__n4e07408562bedb8b60ce05c1
        ListView1.ForeColor = Theme.__n4b227777d4dd1fc61c6f884f
        AddHandler ListView2.ItemCheck, AddressOf ListView2_ItemCheck
        ' ind is the grid row; each ScanView fills columns 0 to 4 of that row, in the same order
        ' as ControlsList.
        Dim ind = 0
        For Each ct As ScanView(Of RegistryFinding) In ControlsList
            ListView1.DockControl(ct.StartControl, 0, ind)
            ListView1.DockControl(ct.StatusLabel, 1, ind)
            ListView1.DockControl(ct.CountLabel, 2, ind)
            ListView1.DockControl(ct.ActionButton, 3, ind)
            ListView1.DockControl(ct.ExtraButton, 4, ind)
            ind = ind + 1
        Next
    End Sub

    Private Sub ListView2_ItemCheck(sender As Object, e As ItemCheckEventArgs)
        Dim item As ListViewItem = ListView2.Items(e.Index)
        ' NewValue is the state about to be applied, so the finding's value matches the check box
        ' at once. CType throws if Tag is not an IBooleanTweaker; CreateListItem stores the
        ' finding itself as Tag.
        CType(item.Tag, IBooleanTweaker).Value = e.NewValue = CheckState.Checked
    End Sub

    ''' <summary>
    ''' Built once in the constructor and returned as-is by GetTweakItems.
    ''' </summary>
    Dim ControlsList As List(Of ScanView(Of RegistryFinding))

    Protected Overrides Function GetTweakItems() As List(Of ScanView(Of RegistryFinding))
        Return ControlsList
    End Function

    Protected Overrides Function GetPageKey() As String
        Return ""
    End Function

    Protected Overrides Function GetSecondaryButton() As DevExpress.XtraEditors.SimpleButton
        Return Me.bImportList
    End Function

    Protected Overrides Function GetPrimaryButton() As DevExpress.XtraEditors.SimpleButton
        Return Me.bExportList
    End Function

    Protected Overrides Function GetDependencies() As IEnumerable(Of String)
        Return {""}
    End Function

    Protected Overrides Function CanFilter() As Boolean
        Return True
    End Function

    Protected Overrides Function CreateListItem(cont As RegistryFinding) As ListViewItem
        ' Tag keeps the finding so ItemCheck can reach it later. DirectCast requires
        ' RegistryFinding to implement IBooleanTweaker, otherwise it throws.
        Return New ListViewItem(New String() {"", cont.Title, cont.ValueName, cont.Data}) With {.ToolTipText = cont.Description, .Tag = cont, .Checked = DirectCast(cont, IBooleanTweaker).Value, .Name = GetItemName(cont)}
    End Function

    Private Sub ListView1_Resize(sender As Object, e As EventArgs)
        ' Gives the description column the leftover width. Example: with a width of 800 and the
        ' other four columns summing to 390, the result is 800 - 10 - 390 = 400.
        ColumnHeader10.Width = ListView1.Width - 10 - (ColumnHeader1.Width + ColumnHeader11.Width + ColumnHeader12.Width + ColumnHeader2.Width)
    End Sub

    Private Sub ListView2_Resize(sender As Object, e As EventArgs)
        ' Title takes the remaining width. Example: 600 - 50 - 150 - 100 - 30 = 270.
        ColumnHeader4.Width = ListView2.Width - ColumnHeader3.Width - ColumnHeader6.Width - ColumnHeader5.Width - 30
    End Sub

    Protected Overrides Sub Expand()
        MyBase.Expand()
        OnGrowing()
        ' Both launcher buttons stay disabled while the page is expanded; OnShrinking enables them
        ' again.
        cRestorePoint.Enabled = False
        bRemoveAll.Enabled = False
    End Sub

    Protected Overrides Sub OnShrinking()
        MyBase.OnShrinking()
        cRestorePoint.Enabled = True
        bRemoveAll.Enabled = True
    End Sub

    Protected Overrides Function GetResultsList() As DockedListView
        Return ListView2
    End Function

    Protected Overrides Function GetShowAllButton() As Control
        Return bRemove
    End Function

    Protected Overrides Function GetItemName(cont As RegistryFinding) As String
        ' The three fields are joined without a separator, so Data "ab" plus Title "c" gives the
        ' same name as Data "a" plus Title "bc" when Problem is equal.
        Return cont.Data & cont.Title & cont.Problem
    End Function

    Private Sub cRestorePoint_Click(sender As Object, e As EventArgs)
    End Sub

End Class
