' Shows the entries found by a StartupScanner in a DevExpress grid, backed by one DataTable that
' is rebuilt from the scanner's items on each refresh. InitializeGridData defines the table's
' seven columns, fills it and attaches a context menu. The context menu, the bar items and
' double-click all route into a few actions on the first selected row: open its path, show file
' version details, or delete the entry. Opening and deleting refill the table afterwards. Each row
' carries its position in the scanner's item list in the first column, and that position picks the
' icon for the unbound icon column. Grid columns bind to table columns by the strings returned
' from the Tr calls, so the names set in ApplyLocalization and those used when building and
' reading rows must agree.
Partial Public Class ProgramListForm
    Inherits CollapsiblePanel
    Implements IListHost

#Region "Fields"

    ''' <summary>
    ''' Source of the rows: Scan repopulates its Items and Icons, which fillingTable and the icon
    ''' handler read by the same zero-based position.
    ''' </summary>
    Private ReadOnly model As StartupScanner
    ''' <summary>
    ''' Running row counter for fillingTable; it is reset to 0 before each fill so the index column
    ''' matches positions in model.Items.
    ''' </summary>
    Private lRow As Integer

#End Region 'Fields

#Region "Methods"

    ''' <summary>
    ''' Constructor
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        ' The designer-created controls exist only after InitializeComponent, so the skin, bar
        ' manager and glyph settings below must follow it.
        model = New StartupScanner
        barDockingController1.LookAndFeel.SkinName = "Metropolis"
        grid.LookAndFeel.SkinName = "Metropolis"
        ' Runtime customization of the bars and partial menus are switched off, so the toolbars
        ' stay as designed.
        barManager.AllowQuickCustomization = False
        barManager.AllowCustomization = False
        barManager.ShowFullMenus = False
        itemShowLocation.Glyph = ImageLoader.b("")
        itemRun.Glyph = ImageLoader.b("")
        itemReload.Glyph = ImageLoader.b("")
        itemDelete.Glyph = ImageLoader.b("")
        ApplyLocalization()
    End Sub

    Private _isBusy As Boolean

    ''' <summary>
    ''' Stored in a backing field only; setting it raises no event and changes no control.
    ''' </summary>
    Public Property IsBusy As Boolean Implements IListHost.IsBusy
        Get
            Return _isBusy
        End Get
        Set(ByVal value As Boolean)
            _isBusy = value
        End Set
    End Property

#End Region 'Methods
#Region "Methods"

    'initializing DataTable
    Public Sub InitializeGridData() Implements IListHost.Load
        ' Columns.Add throws on a name that already exists, so a second call stops at the first
        ' column; the exception is logged and no new menu is attached.
        Try
            ' Column order here fixes the argument order of table.Rows.Add in fillingTable: index,
            ' name text, a flag, text, a flag, the Checked flag, and the path.
            table.Columns.Add(Localizator.SG.Tr(Localizator.SG.Tr("!", 1238), 1238), GetType(Integer))
            table.Columns.Add(Localizator.SG.Tr("Icon", 1239), GetType(String))
            table.Columns.Add(Localizator.SG.Tr("col5", 1240), GetType(Boolean))
            table.Columns.Add(Localizator.SG.Tr("Started", 1241), GetType(String))
            table.Columns.Add(Localizator.SG.Tr("IsHidden", 1020), GetType(Boolean))
            table.Columns.Add(Localizator.SG.Tr(Localizator.SG.Tr("Driver", 1242), 1242), GetType(Boolean))
            table.Columns.Add(Localizator.SG.Tr("Path", 1221), GetType(String))
            fillingTable()
            Dim c = New ContextMenuStrip()
            c.ImageScalingSize = New Size(24, 24)

            c.Items.Add(Localizator.SG.Tr("Run", 1243), ImageLoader.b(""), AddressOf refreshTable)
            c.Items.Add(Localizator.SG.Tr("Know more", 1236), ImageLoader.b(""), AddressOf more)
            c.Items.Add(Localizator.SG.Tr("Path", 1221), ImageLoader.b(""), AddressOf openSelectedPath)
            c.Items.Add(Localizator.SG.Tr("Remove", 1247), ImageLoader.b(""), AddressOf deleteServices)
            ' Replaces any menu previously assigned to the grid.
            grid.ContextMenuStrip = c
        Catch ex As System.Exception
            ErrorLogger.b(ex)
        End Try
    End Sub

    Public Sub ApplyLocalization() Implements IListHost.ApplyLocalization
        _headerLabel.Text = Localizator.SG.Tr("Additional information", 1094)
        ' Each FieldName must equal the matching table column name from InitializeGridData for
        ' that grid column to show data.
        colIndex.Caption = Localizator.SG.Tr("!", 1238)
        colIndex.FieldName = Localizator.SG.Tr("!", 1238)
        colIndex.Name = Localizator.SG.Tr("col1", 1238)
        col0.Caption = Localizator.SG.Tr("Icon", 1250)
        ' This field name is the one HandleCustomUnboundColumnDataIcon tests, so changing one
        ' means changing the other.
        col0.FieldName = Localizator.SG.Tr("col1Rep", 1250)
        col0.Name = Localizator.SG.Tr("col1Rep", 1250)
        col1.Caption = Localizator.SG.Tr("Started", 1251)
        col1.FieldName = Localizator.SG.Tr("Icon", 1239)
        col1.Name = Localizator.SG.Tr("col3", 1239)
        col2.Caption = Localizator.SG.Tr("Started", 1240)
        col2.FieldName = Localizator.SG.Tr("col5", 1240)
        col2.Name = Localizator.SG.Tr("col5", 1240)
        col3.Caption = Localizator.SG.Tr("IsHidden", 1020)
        col3.FieldName = Localizator.SG.Tr("IsHidden", 1020)
        col3.Name = Localizator.SG.Tr("col5", 1020)
        col4.Caption = Localizator.SG.Tr("Started", 1241)
        col4.FieldName = Localizator.SG.Tr(Localizator.SG.Tr("Started", 1241), 1241)
        colServiceStarted.Caption = Localizator.SG.Tr("Driver", 1222)
        colServiceStarted.FieldName = Localizator.SG.Tr("Driver", 1242)
        colServiceStarted.Name = Localizator.SG.Tr("col2", 1242)
        col5.Caption = Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr("Path", 1221), 1221), 1221)
        col5.FieldName = Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr("Path", 1221), 1221), 1221)
        col5.Name = Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr("col2", 1221), 1221), 1221)
        bar1.BarName = Localizator.SG.Tr(Localizator.SG.Tr("Custom 2", 1081), 1081)
        bar1.Text = Localizator.SG.Tr(Localizator.SG.Tr("Custom 2", 1081), 1081)
        itemShowLocation.Caption = Localizator.SG.Tr("Show location", 1243)
        itemRun.Caption = Localizator.SG.Tr("Run", 1236)
        itemReload.Caption = Localizator.SG.Tr("Path", 1221)
        itemDelete.Caption = Localizator.SG.Tr("Remove", 1247)
        bar3.BarName = Localizator.SG.Tr(Localizator.SG.Tr("Main menu", 1252), 1252)
        bar3.Text = Localizator.SG.Tr(Localizator.SG.Tr("Main menu", 1252), 1252)
        MyBase.c = Localizator.SG.Tr("Additional information", 1094)
    End Sub

    ''' <summary>
    ''' One table instance is kept for the control's lifetime; fillingTable clears its rows but
    ''' keeps its columns, and the grid is rebound to it after every fill.
    ''' </summary>
    Private ReadOnly table As New DataTable(String.Empty)

#End Region
#Region "Methods"

#Region "Contex Menu"

#Region "Run"
    Private Sub openSelectedPath(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            ' GetSelectedRows returns an array; with nothing selected GetValue(0) throws, which
            ' lands in the Catch and is logged. The cell's display text goes to Process.Start as
            ' is, so the shell opens it like any typed path.
            Dim path As String = Me.view.GetRowCellDisplayText(Me.view.GetSelectedRows().GetValue(0), Me.view.Columns(Localizator.SG.Tr("Path", 1221)))
            Process.Start(path)
            ' Runs only when Process.Start succeeds; a failure skips the refill.
            fillingTable()
        Catch ex As System.Exception
            ErrorLogger.b(ex)
        End Try
    End Sub
#End Region
#Region "Know more"
    ''' <summary>
    ''' Loading dialog with more information about module
    ''' </summary>
    Private Sub more(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Try
            Dim sname, descr As String
            ' The Path column text is treated as a file name, and the Icon-keyed column text as
            ' the description that heads the list and is also passed separately to FileInfoForm.
            sname = Me.view.GetRowCellDisplayText(Me.view.GetSelectedRows().GetValue(0), Me.view.Columns(Localizator.SG.Tr("Path", 1221)))
            descr = Me.view.GetRowCellDisplayText(Me.view.GetSelectedRows().GetValue(0), Me.view.Columns(Localizator.SG.Tr("Icon", 1239)))
            Try
                Dim lt As New List(Of String)
                Dim fromFileInfo As FileVersionInfo

                ' A missing file shows a message with the path and returns without opening the
                ' details dialog.
                If (Not IO.File.Exists(sname)) Then
                    ConfirmDialog.d(String.Format(Localizator.SG.Tr("The specified path defined in the registry is not detected on the computer, perhaps you need to fix it or remove from the list!" + ControlChars.NewLine + ControlChars.NewLine + "File path: {0}" + ControlChars.NewLine + "", 1214), sname))
                    Exit Sub
                Else
                    fromFileInfo = System.Diagnostics.FileVersionInfo.GetVersionInfo(sname)
                End If

                Try

                    ' Thirteen entries in a fixed order, the description first and the path
                    ' fourth; this order is what FileInfoForm receives. If any step throws, the
                    ' list stays partial and the dialog still opens.
                    lt.Add(descr)
                    lt.Add(fromFileInfo.OriginalFilename)
                    lt.Add(fromFileInfo.InternalName)
                    lt.Add(sname)
                    lt.Add(fromFileInfo.ProductName)
                    lt.Add(fromFileInfo.ProductVersion)
                    lt.Add(fromFileInfo.CompanyName)
                    lt.Add(fromFileInfo.FileDescription)
                    lt.Add(fromFileInfo.FileVersion)
                    lt.Add(fromFileInfo.LegalCopyright)
                    lt.Add(fromFileInfo.LegalTrademarks)
                    lt.Add(fromFileInfo.Language)
                    lt.Add(fromFileInfo.Comments)


                Catch ex As Exception
                    ErrorLogger.b(ex)
                End Try
                ' Stays Nothing when icon extraction fails, so the dialog then opens without an
                ' image.
                Dim im As Image = Nothing
                Try
                    Dim fileIcon = IconExtractor.a(sname, IconExtractor.IconSize.LARGE_ICON, "")
                    im = fileIcon.ToBitmap()
                Catch ex As Exception
                    ErrorLogger.a(ex)
                End Try

                ' ShowDialog blocks until the details window is closed.
                Dim _dialog As New FileInfoForm(lt, im, descr)
                _dialog.ShowDialog()
            Catch ex As Exception
                ErrorLogger.b(ex)
            End Try

        Catch ex As Exception
            ErrorLogger.b(ex)
        End Try

    End Sub
#End Region
#Region "Delete"
    ''' <summary>
    ''' Deleting the selected programm
    ''' </summary>
    Private Sub deleteServices(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            ' This text only names the row in the confirmation message; the entry to delete is
            ' taken from model.Items.
            Dim rowName As String = Me.view.GetRowCellDisplayText(Me.view.GetSelectedRows().GetValue(0), Me.view.Columns(Localizator.SG.Tr("Icon", 1239)))
            ' The selected row handle is used directly as the index into model.Items, so it relies
            ' on the grid rows being in fill order.
            Dim data As ListViewItem = model.Items(CInt(Me.view.GetSelectedRows().GetValue(0)))
            If (ConfirmDialog.b(String.Format(Localizator.SG.Tr("Are you sure you want to remove a row with a File \ registry path: {0}?", 1216), rowName)) = DialogResult.Yes) Then
                Try
                    Me.Cursor = Cursors.WaitCursor
                    ' The wait cursor covers only the deletion; Finally restores it even if
                    ' DeleteEntry throws, and the table is refilled either way.
                    model.DeleteEntry(data)
                Catch ex As System.Exception
                    ErrorLogger.b(ex)
                Finally
                    Me.Cursor = Cursors.Default
                End Try
                fillingTable()
            Else
                ' Declining also rescans, so the grid reflects any changes made outside the form.
                fillingTable()
            End If
        Catch ex As System.Exception
            ErrorLogger.b(ex)
        End Try
    End Sub
#End Region
#End Region

#Region "Filling table with value"
    ''' <summary>
    ''' Filling table with all value
    ''' </summary>
    Private Sub fillingTable()

        Try
            ' Clearing the rows first keeps the columns and avoids duplicate rows when Scan
            ' returns the same entries again.
            table.Clear()
            Me.Cursor = Cursors.WaitCursor

            ' The wait cursor is shown during the scan; the Finally puts the default back even
            ' when Scan or a row add throws.
            model.Scan()
            lRow = 0
            Dim row As ListViewItem


            For Each row In Me.model.Items
                ' Example: an item whose SubItems(2) text equals the Tr result for key 1034 gets
                ' True in the third column. SubItems(1) is never read, and the sixth column takes
                ' the item's Checked flag.
                table.Rows.Add(lRow, row.SubItems(0).Text, row.SubItems(2).Text = Localizator.SG.Tr("Started", 1034), row.SubItems(3).Text, row.SubItems(4).Text = Localizator.SG.Tr("Started", 1034), row.Checked, row.SubItems(5).Text)
                lRow += 1
            Next

            ' Rebinding after each fill makes the grid pick up the refilled rows.
            grid.DataSource = table
        Catch ex As Exception
            ErrorLogger.b(ex)
        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub

#End Region
#Region "Handlers"

#Region "Hanler"

    Private Sub refreshTable(ByVal sender As Object, ByVal e As EventArgs)
        fillingTable()
    End Sub

    Private Sub ProgramListForm_Load(ByVal sender As Object, ByVal e As EventArgs)
    End Sub

    ''' <summary>
    ''' Loading icon of the item
    ''' </summary>
    Private Sub HandleCustomUnboundColumnDataIcon(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.CustomColumnDataEventArgs)
        ' Only the unbound icon column is served, and only when the grid asks for a value; set
        ' requests are ignored.
        If (e.Column.FieldName <> Localizator.SG.Tr("col1Rep", 1250)) Then Return
        If Not e.IsGetData Then Return
        ' The index column holds the row's position from fillingTable, tying the grid row to
        ' model.Icons; for example, a row written when lRow was 3 shows model.Icons(3).
        Dim _index As Integer = CInt(Me.view.GetRowCellValue(e.RowHandle, Localizator.SG.Tr(Localizator.SG.Tr("!", 1238), 1238)))
        If model.Icons(_index) Is Nothing Then Return
        ' A new Bitmap is created on every request; a Nothing icon returns early and leaves the
        ' cell empty.
        e.Value = New Bitmap(model.Icons(_index).ToBitmap)
    End Sub

    Private Sub view_CellValueChanged(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.CellValueChangedEventArgs)
        Me.a(e)
    End Sub

    Private Sub for_DoubleClick(ByVal sender As Object, ByVal e As EventArgs)
        ' Double-click opens the same details dialog as the Know more menu item.
        more(sender, e)
    End Sub

#End Region
#Region "ContexMenu"

    Private Sub CommonItemRefreshItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
        ' Refresh rescans and rebuilds the table.
        fillingTable()
    End Sub

    Private Sub CommonItemPropertiesItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
        ' Each bar-item handler ignores a call with no event args and otherwise forwards to the
        ' matching context-menu action.
        If e Is Nothing Then Return
        more(sender, e)
    End Sub

    Private Sub CommonItemDeleteItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
        If e Is Nothing Then Return
        deleteServices(sender, e)
    End Sub
    Private Sub OpenLocation(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
        If e Is Nothing Then Return
        openSelectedPath(sender, e)
    End Sub

#End Region

#End Region
#End Region
End Class
