Partial Class ProgramListForm
    ''' <summary> 
    ''' Required designer variable.
    ''' </summary>
    Private components As System.ComponentModel.IContainer = Nothing

    ''' <summary> 
    ''' Clean up any resources being used.
    ''' </summary>
    ''' <param name="disposing">true if managed resources should be disposed; otherwise, false.</param>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ProgramListForm))
        Me.grid = New DevExpress.XtraGrid.GridControl()
        Me.view = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colIndex = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.col0 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.col1Rep = New DevExpress.XtraEditors.Repository.RepositoryItemPictureEdit()
        Me.col1 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.col2 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.col3 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.col4 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colServiceStarted = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.col5 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.barManager = New DevExpress.XtraBars.BarManager(Me.components)
        Me.bar1 = New DevExpress.XtraBars.Bar()
        Me.itemShowLocation = New DevExpress.XtraBars.BarButtonItem()
        Me.itemRun = New DevExpress.XtraBars.BarButtonItem()
        Me.itemReload = New DevExpress.XtraBars.BarButtonItem()
        Me.itemDelete = New DevExpress.XtraBars.BarButtonItem()
        Me.bar3 = New DevExpress.XtraBars.Bar()
        Me.barDockingController1 = New DevExpress.XtraBars.BarAndDockingController(Me.components)
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        CType(Me.grid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.view, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.col1Rep, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.barManager, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.barDockingController1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        '_headerLabel
        '
        Me._headerLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me._headerLabel.Location = New System.Drawing.Point(0, 0)
        Me._headerLabel.Size = New System.Drawing.Size(900, 18)
        Me._headerLabel.Text = "Additional information"
        '
        'grid
        '
        Me.grid.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.grid.Location = New System.Drawing.Point(3, 68)
        Me.grid.LookAndFeel.UseDefaultLookAndFeel = False
        Me.grid.MainView = Me.view
        Me.grid.Name = "grid"
        Me.grid.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.col1Rep})
        Me.grid.Size = New System.Drawing.Size(894, 342)
        Me.grid.TabIndex = 9
        Me.grid.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.view})
        '
        'view
        '
        Me.view.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colIndex, Me.col0, Me.col1, Me.col2, Me.col3, Me.col4, Me.colServiceStarted, Me.col5})
        Me.view.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus
        Me.view.GridControl = Me.grid
        Me.view.Name = "view"
        Me.view.OptionsCustomization.AllowColumnMoving = False
        Me.view.OptionsCustomization.AllowFilter = False
        Me.view.OptionsCustomization.AllowSort = False
        Me.view.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.view.OptionsView.ShowGroupPanel = False
        Me.view.ShowButtonMode = DevExpress.XtraGrid.Views.Base.ShowButtonModeEnum.ShowForFocusedCell
        AddHandler Me.view.CellValueChanging, AddressOf Me.view_CellValueChanged
        AddHandler Me.view.CustomUnboundColumnData, AddressOf Me.HandleCustomUnboundColumnDataIcon
        AddHandler Me.view.DoubleClick, AddressOf Me.for_DoubleClick
        '
        'colIndex
        '
        Me.colIndex.AppearanceHeader.Options.UseTextOptions = True
        Me.colIndex.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.colIndex.Caption = "!"
        Me.colIndex.FieldName = "col0"
        Me.colIndex.Name = "col0"
        Me.colIndex.OptionsColumn.AllowEdit = False
        Me.colIndex.OptionsColumn.ReadOnly = True
        Me.colIndex.UnboundType = DevExpress.Data.UnboundColumnType.[Integer]
        Me.colIndex.Visible = True
        Me.colIndex.VisibleIndex = 0
        Me.colIndex.Width = 43
        '
        'col0
        '
        Me.col0.AppearanceHeader.Options.UseTextOptions = True
        Me.col0.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.col0.Caption = "Icon"
        Me.col0.ColumnEdit = Me.col1Rep
        Me.col0.FieldName = "Icon"
        Me.col0.Name = "col1"
        Me.col0.OptionsColumn.AllowEdit = False
        Me.col0.OptionsColumn.ReadOnly = True
        Me.col0.UnboundType = DevExpress.Data.UnboundColumnType.[Object]
        Me.col0.Visible = True
        Me.col0.VisibleIndex = 1
        Me.col0.Width = 38
        '
        'col1Rep
        '
        Me.col1Rep.Name = "col1Rep"
        '
        'col1
        '
        Me.col1.AppearanceHeader.Options.UseTextOptions = True
        Me.col1.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.col1.Caption = "Started"
        Me.col1.FieldName = "Started"
        Me.col1.Name = "col3"
        Me.col1.OptionsColumn.AllowEdit = False
        Me.col1.OptionsColumn.ReadOnly = True
        Me.col1.UnboundType = DevExpress.Data.UnboundColumnType.[String]
        Me.col1.Visible = True
        Me.col1.VisibleIndex = 2
        Me.col1.Width = 144
        '
        'col2
        '
        Me.col2.AppearanceHeader.Options.UseTextOptions = True
        Me.col2.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.col2.Caption = "IsHidden"
        Me.col2.FieldName = "IsHidden"
        Me.col2.Name = "col5"
        Me.col2.OptionsColumn.AllowEdit = False
        Me.col2.OptionsColumn.ReadOnly = True
        Me.col2.UnboundType = DevExpress.Data.UnboundColumnType.[Boolean]
        Me.col2.Visible = True
        Me.col2.VisibleIndex = 3
        Me.col2.Width = 41
        '
        'col3
        '
        Me.col3.AppearanceHeader.Options.UseTextOptions = True
        Me.col3.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.col3.Caption = "Driver"
        Me.col3.FieldName = "Driver"
        Me.col3.Name = "col4"
        Me.col3.OptionsColumn.AllowEdit = False
        Me.col3.OptionsColumn.ReadOnly = True
        Me.col3.UnboundType = DevExpress.Data.UnboundColumnType.[Boolean]
        Me.col3.Visible = True
        Me.col3.VisibleIndex = 4
        Me.col3.Width = 69
        '
        'col4
        '
        Me.col4.AppearanceHeader.Options.UseTextOptions = True
        Me.col4.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.col4.Caption = "Path"
        Me.col4.FieldName = "Path"
        Me.col4.Name = "col2"
        Me.col4.OptionsColumn.AllowEdit = False
        Me.col4.OptionsColumn.ReadOnly = True
        Me.col4.UnboundType = DevExpress.Data.UnboundColumnType.[String]
        Me.col4.Visible = True
        Me.col4.VisibleIndex = 5
        Me.col4.Width = 475
        '
        'colServiceStarted
        '
        Me.colServiceStarted.AppearanceHeader.Options.UseTextOptions = True
        Me.colServiceStarted.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.colServiceStarted.Caption = "Started"
        Me.colServiceStarted.FieldName = "colServiceStarted"
        Me.colServiceStarted.Name = "col2"
        Me.colServiceStarted.UnboundType = DevExpress.Data.UnboundColumnType.[Boolean]
        Me.colServiceStarted.Visible = True
        Me.colServiceStarted.VisibleIndex = 6
        Me.colServiceStarted.Width = 63
        '
        'col5
        '
        Me.col5.AppearanceHeader.Options.UseTextOptions = True
        Me.col5.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.col5.Caption = "Checked"
        Me.col5.FieldName = "Checked"
        Me.col5.Name = "col1"
        Me.col5.UnboundType = DevExpress.Data.UnboundColumnType.[String]
        '
        'barManager
        '
        Me.barManager.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.bar1, Me.bar3})
        Me.barManager.Controller = Me.barDockingController1
        Me.barManager.DockControls.Add(Me.barDockControlTop)
        Me.barManager.DockControls.Add(Me.barDockControlBottom)
        Me.barManager.DockControls.Add(Me.barDockControlLeft)
        Me.barManager.DockControls.Add(Me.barDockControlRight)
        Me.barManager.Form = Me
        Me.barManager.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.itemShowLocation, Me.itemRun, Me.itemReload, Me.itemDelete})
        Me.barManager.MainMenu = Me.bar3
        Me.barManager.MaxItemId = 4
        '
        'bar1
        '
        Me.bar1.BarName = "Custom 2"
        Me.bar1.DockCol = 0
        Me.bar1.DockRow = 1
        Me.bar1.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.bar1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.itemShowLocation, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.itemRun, "", True, True, True, 0, Nothing, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.itemReload, "", True, True, True, 0, Nothing, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.itemDelete, "", True, True, True, 0, Nothing, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph)})
        Me.bar1.Text = "Only local services"
        '
        'itemShowLocation
        '
        Me.itemShowLocation.Caption = "Show location"
        Me.itemShowLocation.Glyph = CType(resources.GetObject("itemShowLocation.Glyph"), System.Drawing.Image)
        Me.itemShowLocation.Id = 0
        Me.itemShowLocation.Name = "itemShowLocation"
        AddHandler Me.itemShowLocation.ItemClick, AddressOf Me.OpenLocation
        '
        'itemRun
        '
        Me.itemRun.Caption = "Run"
        Me.itemRun.Glyph = CType(resources.GetObject("itemRun.Glyph"), System.Drawing.Image)
        Me.itemRun.Id = 1
        Me.itemRun.Name = "itemRun"
        AddHandler Me.itemRun.ItemClick, AddressOf Me.CommonItemPropertiesItemClick
        '
        'itemReload
        '
        Me.itemReload.Caption = "Reload"
        Me.itemReload.Glyph = CType(resources.GetObject("itemReload.Glyph"), System.Drawing.Image)
        Me.itemReload.Id = 2
        Me.itemReload.Name = "itemReload"
        AddHandler Me.itemReload.ItemClick, AddressOf Me.CommonItemRefreshItemClick
        '
        'itemDelete
        '
        Me.itemDelete.Caption = "Remove"
        Me.itemDelete.Glyph = CType(resources.GetObject("itemDelete.Glyph"), System.Drawing.Image)
        Me.itemDelete.Id = 3
        Me.itemDelete.Name = "itemDelete"
        AddHandler Me.itemDelete.ItemClick, AddressOf Me.CommonItemDeleteItemClick
        '
        'bar3
        '
        Me.bar3.BarName = "Main menu"
        Me.bar3.DockCol = 0
        Me.bar3.DockRow = 0
        Me.bar3.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.bar3.OptionsBar.MultiLine = True
        Me.bar3.OptionsBar.UseWholeRow = True
        Me.bar3.Text = "Main menu"
        '
        'barDockingController1
        '
        Me.barDockingController1.LookAndFeel.SkinName = "Metropolis"
        Me.barDockingController1.LookAndFeel.UseDefaultLookAndFeel = False
        Me.barDockingController1.PropertiesBar.AllowLinkLighting = False
        '
        'barDockControlTop
        '
        Me.barDockControlTop.CausesValidation = False
        Me.barDockControlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.barDockControlTop.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlTop.Size = New System.Drawing.Size(900, 67)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Location = New System.Drawing.Point(0, 413)
        Me.barDockControlBottom.Size = New System.Drawing.Size(900, 0)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Location = New System.Drawing.Point(0, 67)
        Me.barDockControlLeft.Size = New System.Drawing.Size(0, 346)
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Location = New System.Drawing.Point(900, 67)
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 346)
        '
        'ProgramListForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        MyBase.c = "Additional information"
        Me.Controls.Add(Me.grid)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.Name = "ProgramListForm"
        Me.Size = New System.Drawing.Size(900, 413)
        AddHandler Me.Load, AddressOf Me.ProgramListForm_Load
        Me.Controls.SetChildIndex(Me.barDockControlTop, 0)
        Me.Controls.SetChildIndex(Me.barDockControlBottom, 0)
        Me.Controls.SetChildIndex(Me.barDockControlRight, 0)
        Me.Controls.SetChildIndex(Me.barDockControlLeft, 0)
        Me.Controls.SetChildIndex(Me.grid, 0)
        Me.Controls.SetChildIndex(Me._headerLabel, 0)
        CType(Me.grid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.view, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.col1Rep, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.barManager, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.barDockingController1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Private grid As DevExpress.XtraGrid.GridControl
    Private view As DevExpress.XtraGrid.Views.Grid.GridView
    Private colIndex As DevExpress.XtraGrid.Columns.GridColumn
    Private col0 As DevExpress.XtraGrid.Columns.GridColumn
    Private col1Rep As DevExpress.XtraEditors.Repository.RepositoryItemPictureEdit
    Private col1 As DevExpress.XtraGrid.Columns.GridColumn
    Private col2 As DevExpress.XtraGrid.Columns.GridColumn
    Private col3 As DevExpress.XtraGrid.Columns.GridColumn
    Private col4 As DevExpress.XtraGrid.Columns.GridColumn
    Private colServiceStarted As DevExpress.XtraGrid.Columns.GridColumn
    Private col5 As DevExpress.XtraGrid.Columns.GridColumn
    Private barManager As DevExpress.XtraBars.BarManager
    Private bar1 As DevExpress.XtraBars.Bar
    Private itemShowLocation As DevExpress.XtraBars.BarButtonItem
    Private bar3 As DevExpress.XtraBars.Bar
    Private barDockingController1 As DevExpress.XtraBars.BarAndDockingController
    Private barDockControlTop As DevExpress.XtraBars.BarDockControl
    Private barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Private barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Private barDockControlRight As DevExpress.XtraBars.BarDockControl
    Private itemRun As DevExpress.XtraBars.BarButtonItem
    Private itemReload As DevExpress.XtraBars.BarButtonItem
    Private itemDelete As DevExpress.XtraBars.BarButtonItem

End Class
