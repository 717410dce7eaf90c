' The main window: the list of pages on the left, the chosen page on the right, the shown page's commands
' (CollapsiblePanel.Commands) as toolbar buttons, and a menu for the dialogs, the undo of changed tweak
' controls and Exit. Each part adds its pages in AddPages with one AddPage call.
Public Class TeaForm
    Inherits Form

    Private ReadOnly _menu As New MenuStrip()
    Private ReadOnly _mainMenu As New ToolStripMenuItem("Menu")
    Private ReadOnly _exitItem As New ToolStripMenuItem("Exit")
    Private ReadOnly _toolbar As New ToolStrip() With {.GripStyle = ToolStripGripStyle.Hidden, .ImageScalingSize = New Size(16, 16)}
    ''' <summary>
    ''' OwnerDrawFixed with ItemHeight 22 means every row is painted by PageList_DrawItem at that
    ''' height. IntegralHeight False lets the docked list fill its height without snapping to whole
    ''' rows.
    ''' </summary>
    Private ReadOnly _pageList As New ListBox() With {.Dock = DockStyle.Left, .Width = 190, .IntegralHeight = False, .ItemHeight = 22, .DrawMode = DrawMode.OwnerDrawFixed, .BorderStyle = BorderStyle.None}
    Private ReadOnly _pageArea As New Panel() With {.Dock = DockStyle.Fill}
    ''' <summary>
    ''' AddPage adds to _pages and _pageList.Items together, so a list index is also an index into
    ''' _pages; ShowPage and ShowPageOf rely on this.
    ''' </summary>
    Private ReadOnly _pages As New List(Of Control)()
    ''' <summary>
    ''' Nothing until the first ShowPage; it lets the next ShowPage hide the page shown before.
    ''' </summary>
    Private _shownPage As Control

    Public Sub New()
        Text = Application.ProductName
        Size = New Size(1040, 720)
        StartPosition = FormStartPosition.CenterScreen
        BackColor = Theme.__n4e07408562bedb8b60ce05c1
        _pageList.BackColor = Theme.TitleBackground
        _pageList.ForeColor = Theme.TitleForeground
        AddHandler _pageList.DrawItem, AddressOf PageList_DrawItem
        AddHandler _pageList.SelectedIndexChanged, AddressOf PageList_SelectedIndexChanged

        _menu.Items.Add(_mainMenu)
        AddMenuItem("Options...", AddressOf ShowOptions)
        AddMenuItem("Undo changes", AddressOf UndoChanges)
        _mainMenu.DropDownItems.Add(New ToolStripSeparator())
        _mainMenu.DropDownItems.Add(_exitItem)
        AddHandler _exitItem.Click, Sub() Close()

        ' WinForms docks the control added last first: the menu takes the top, the toolbar goes
        ' below it, the page list takes the left edge, and the Fill page area gets what remains.
        Controls.Add(_pageArea)
        Controls.Add(_pageList)
        Controls.Add(_toolbar)
        Controls.Add(_menu)
        MainMenuStrip = _menu

        WaitDialog.OwnerForm = Me
        AddPages()
        ' Setting the selection raises SelectedIndexChanged, so the first page is shown, loaded
        ' and given its toolbar while the form is still being constructed.
        If _pageList.Items.Count > 0 Then _pageList.SelectedIndex = 0
    End Sub

    ' The pages of the program, one line each.
    Private Sub AddPages()
        ' tweaks
        AddPage("Tweaks", TweaksPages.Create())
        ' registry scan and disk cleanup
        AddPage("Registry scan", New TweakPage())
        AddPage("Disk cleanup", New TweaksPage())
        ' process manager
        AddPage("Processes", New ProcessTreeView())
        ' startup manager, system items, file types, services
        AddPage("Startup", New ProgramListForm())
        AddPage("System items", New ItemListForm())
        AddPage("File types", New ShellExtensionsForm())
        AddPage("Services", PopulatorListPage.Services())
        AddPage("Startup commands", PopulatorListPage.StartupCommands())
        AddPage("Report", PopulatorListPage.Report())
        ' system information, disk health, sensors, defrag
        AddPage("System information", HardwarePages.SystemInformation())
        AddPage("Disk health", HardwarePages.DiskHealth())
        AddPage("Sensors", HardwarePages.Sensors())
        AddPage("Defragment", New RunPanel())
        ' about, activation, alerts
        AddAlertPages()
    End Sub

#Region " Pages "

    ' Adds a page. CollapsiblePanels are stacked in one ItemStackPanel; a single other control (an ItemStackPanel,
    ' a page of its own) is shown as it is.
    Public Function AddPage(caption As String, ParamArray items As Control()) As Control
        Dim page As Control
        ' A single CollapsiblePanel is still wrapped in a titled ItemStackPanel; only one control
        ' of another kind is used as the page itself.
        If items.Length = 1 AndAlso Not TypeOf items(0) Is CollapsiblePanel Then
            page = items(0)
        Else
            Dim panels As New List(Of CollapsiblePanel)()
            For Each item As Control In items
                ' With several items, each must be a CollapsiblePanel, or DirectCast throws
                ' InvalidCastException and the page is not added.
                panels.Add(DirectCast(item, CollapsiblePanel))
            Next
            Dim stack As New ItemStackPanel(panels.ToArray()) With {.Title = caption}
            page = stack
        End If
        page.Dock = DockStyle.Fill
        ' Every page starts hidden; only ShowPage makes one visible, so at most one page added
        ' here is shown at a time.
        page.Visible = False
        _pageArea.Controls.Add(page)
        _pages.Add(page)
        _pageList.Items.Add(caption)
        Return page
    End Function

    Public ReadOnly Property Pages As Control()
        Get
            ' Returns a copy, so callers cannot add or remove pages behind AddPage.
            Return _pages.ToArray()
        End Get
    End Property

    Public ReadOnly Property ShownPage As Control
        Get
            Return _shownPage
        End Get
    End Property

    ' Shows the page at the index, loads it the first time (IListHost) and puts its commands on the toolbar.
    Public Sub ShowPage(index As Integer)
        If index < 0 OrElse index >= _pages.Count Then Return
        ' When called directly, ShowPage only moves the list selection; the resulting
        ' SelectedIndexChanged calls ShowPage again with a matching index, so showing runs on a
        ' single path.
        If _pageList.SelectedIndex <> index Then
            _pageList.SelectedIndex = index
            Return
        End If
        Dim page As Control = _pages(index)
        ' Hides the previous page only when it differs from this one, so reselecting the same page
        ' keeps it visible.
        If _shownPage IsNot Nothing AndAlso _shownPage IsNot page Then _shownPage.Visible = False
        _shownPage = page
        page.Visible = True
        page.BringToFront()
        Dim host = TryCast(page, IListHost)
        ' IListHost.Load runs on every show. An exception is reported through ErrorLogger.Show,
        ' and the toolbar is still built for the page.
        Try
            If host IsNot Nothing Then host.Load()
        Catch ex As Exception
            ErrorLogger.Show(ex)
        End Try
        BuildToolbar(page)
    End Sub

    ' Shows the first page that is, or holds a panel of, the given type (BackgroundChecker.TypeRequested).
    Public Sub ShowPageOf(pageType As Type)
        For i As Integer = 0 To _pages.Count - 1
            ' Pages are searched in the order they were added, and each page is checked before its
            ' panels, so the earliest match wins.
            For Each panel As Control In PanelsOf(_pages(i))
                If pageType.IsInstanceOfType(panel) Then
                    ShowPage(i)
                    Return
                End If
            Next
        Next
    End Sub

    Private Shared Function PanelsOf(page As Control) As List(Of Control)
        ' The page itself comes first, followed by the panels of an ItemStackPanel. Any other page
        ' yields just itself.
        Dim result As New List(Of Control) From {page}
        Dim stack = TryCast(page, ItemStackPanel)
        If stack IsNot Nothing AndAlso stack.Panels IsNot Nothing Then result.AddRange(stack.Panels)
        Return result
    End Function

    Private Sub PageList_SelectedIndexChanged(sender As Object, e As EventArgs)
        ShowPage(_pageList.SelectedIndex)
    End Sub

    Private Sub PageList_DrawItem(sender As Object, e As DrawItemEventArgs)
        ' The list can ask to draw with index -1, for example when it holds no items; there is
        ' nothing to paint then.
        If e.Index < 0 Then Return
        Dim selected As Boolean = (e.State And DrawItemState.Selected) = DrawItemState.Selected
        Using back As New SolidBrush(If(selected, Theme.__n5feceb66ffc86f38d952786c, Theme.TitleBackground))
            e.Graphics.FillRectangle(back, e.Bounds)
        End Using
        ' The caption is inset 8 pixels from the left edge and centred vertically in the row.
        TextRenderer.DrawText(e.Graphics, CStr(_pageList.Items(e.Index)), _pageList.Font, New Rectangle(e.Bounds.X + 8, e.Bounds.Y, e.Bounds.Width - 8, e.Bounds.Height), Theme.TitleForeground, TextFormatFlags.VerticalCenter Or TextFormatFlags.Left)
    End Sub

#End Region

#Region " Toolbar "

    ''' <summary>
    ''' Each command paired with the Changed handler added for it, kept so BuildToolbar can detach
    ''' them when another page is shown.
    ''' </summary>
    Private ReadOnly _commandHandlers As New List(Of KeyValuePair(Of CommandItem, EventHandler))()

    Private Sub BuildToolbar(page As Control)
        ' Detaches the previous page's handlers first, so those commands stop updating buttons
        ' that are about to be removed.
        For Each pair As KeyValuePair(Of CommandItem, EventHandler) In _commandHandlers
            RemoveHandler pair.Key.Changed, pair.Value
        Next
        _commandHandlers.Clear()
        _toolbar.Items.Clear()
        For Each panel As Control In PanelsOf(page)
            Dim collapsible = TryCast(panel, CollapsiblePanel)
            If collapsible Is Nothing OrElse collapsible.Commands Is Nothing Then Continue For
            For Each command As CommandItem In collapsible.Commands
                If command Is Nothing Then Continue For
                Dim button As New ToolStripButton(command.Name, command.Icon) With {.ToolTipText = command.Description, .Tag = command}
                ' The command is read back from the button's Tag when it is clicked.
                AddHandler button.Click, Sub(s, a) RunCommand(DirectCast(DirectCast(s, ToolStripButton).Tag, CommandItem))
                ' The lambda captures this button, so a command's Changed event updates only its
                ' own button.
                Dim handler As EventHandler = Sub(s, a) UpdateButton(button)
                AddHandler command.Changed, handler
                _commandHandlers.Add(New KeyValuePair(Of CommandItem, EventHandler)(command, handler))
                UpdateButton(button)
                _toolbar.Items.Add(button)
            Next
        Next
        ' The toolbar is hidden for pages with no commands.
        _toolbar.Visible = _toolbar.Items.Count > 0
    End Sub

    Public ReadOnly Property ToolbarItems As ToolStripItemCollection
        Get
            Return _toolbar.Items
        End Get
    End Property

    Private Shared Sub UpdateButton(button As ToolStripButton)
        Dim command = DirectCast(button.Tag, CommandItem)
        ' Changed may be raised off the UI thread; the update is then posted to the toolbar's
        ' thread and rerun there.
        If button.Owner IsNot Nothing AndAlso button.Owner.InvokeRequired Then
            button.Owner.BeginInvoke(New MethodInvoker(Sub() UpdateButton(button)))
            Return
        End If
        button.Text = command.Name
        button.Image = command.Icon
        ' CanExecute is the command's pressed (running) state; IsEnabled tells whether it may be clicked.
        button.Enabled = command.IsEnabled
        button.Checked = command.CanExecute
    End Sub

    Private Shared Sub RunCommand(command As CommandItem)
        Try
            command.Execute()
        Catch ex As Exception
            ErrorLogger.Show(ex)
        End Try
    End Sub

#End Region

#Region " Menu "

    ' Adds an item to the main menu, above Exit.
    Public Function AddMenuItem(caption As String, action As Action) As ToolStripMenuItem
        Dim item As New ToolStripMenuItem(caption)
        ' Each menu action runs inside a handler that reports any exception through
        ' ErrorLogger.Show instead of letting it reach ThreadException.
        AddHandler item.Click, Sub()
                                   Try
                                       action()
                                   Catch ex As Exception
                                       ErrorLogger.Show(ex)
                                   End Try
                               End Sub
        ' In the constructor, Exit is not in the menu yet, so IndexOf returns -1 and items are
        ' appended. Later, with Options(0), Undo(1), separator(2) and Exit(3), exitAt is 3 and the
        ' item is inserted at 2, above the separator.
        Dim exitAt As Integer = _mainMenu.DropDownItems.IndexOf(_exitItem)
        If exitAt > 0 Then
            _mainMenu.DropDownItems.Insert(exitAt - 1, item)
        Else
            _mainMenu.DropDownItems.Add(item)
        End If
        Return item
    End Function

    Public ReadOnly Property MainMenuItems As ToolStripItemCollection
        Get
            Return _mainMenu.DropDownItems
        End Get
    End Property

    Private Sub ShowOptions()
        Using dialog As New TweakOptionsForm()
            dialog.ShowDialog(Me)
        End Using
    End Sub

    ' Restores every changed tweak control, then shows the values read back.
    Private Sub UndoChanges()
        ' After the restore, only ItemStackPanel pages are refreshed; a page that is a single
        ' other control is not reread here.
        ControlRegistry.RestoreModified()
        For Each page As Control In _pages
            Dim stack = TryCast(page, ItemStackPanel)
            If stack IsNot Nothing AndAlso stack.Panels IsNot Nothing Then stack.RefreshAll()
        Next
    End Sub

#End Region

End Class
