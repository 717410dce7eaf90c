Partial Class ProcessTreeView
    Inherits CollapsiblePanel

    Protected Overrides Sub Dispose(disposing As Boolean)
        If disposing AndAlso Me.components IsNot Nothing Then
            Me.components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As New System.ComponentModel.ComponentResourceManager(GetType(ProcessTreeView))
        Me.ProcessTree = New DevExpress.XtraTreeList.TreeList
        Me.colDisplayName = New DevExpress.XtraTreeList.Columns.TreeListColumn
        Me.colProcess = New DevExpress.XtraTreeList.Columns.TreeListColumn
        Me.colPath = New DevExpress.XtraTreeList.Columns.TreeListColumn
        Me.colPid = New DevExpress.XtraTreeList.Columns.TreeListColumn
        Me.colDescription = New DevExpress.XtraTreeList.Columns.TreeListColumn
        Me.colSignature = New DevExpress.XtraTreeList.Columns.TreeListColumn
        Me.colStatus = New DevExpress.XtraTreeList.Columns.TreeListColumn
        Me.colState = New DevExpress.XtraTreeList.Columns.TreeListColumn
        Me.colLocation = New DevExpress.XtraTreeList.Columns.TreeListColumn
        Me.colHash = New DevExpress.XtraTreeList.Columns.TreeListColumn
        Me._nodeImages = New System.Windows.Forms.ImageList(Me.components)
        Me._secondaryImages = New System.Windows.Forms.ImageList(Me.components)
        Me.barManager = New DevExpress.XtraBars.BarManager(Me.components)
        Me.barTools = New DevExpress.XtraBars.Bar
        Me.btnRefresh = New DevExpress.XtraBars.BarButtonItem
        Me.btnOpenLocation = New DevExpress.XtraBars.BarButtonItem
        Me.btnInfo = New DevExpress.XtraBars.BarButtonItem
        Me.subSettings = New DevExpress.XtraBars.BarSubItem
        Me.btnPriorityIdle = New DevExpress.XtraBars.BarButtonItem
        Me.btnPriorityBelowNormal = New DevExpress.XtraBars.BarButtonItem
        Me.btnPriorityLow = New DevExpress.XtraBars.BarButtonItem
        Me.btnPriorityRealtime = New DevExpress.XtraBars.BarButtonItem
        Me.btnPriorityHigh = New DevExpress.XtraBars.BarButtonItem
        Me.btnPriorityAboveNormal = New DevExpress.XtraBars.BarButtonItem
        Me.subTools = New DevExpress.XtraBars.BarSubItem
        Me.btnDeleteSelected = New DevExpress.XtraBars.BarButtonItem
        Me.btnDeleteAll = New DevExpress.XtraBars.BarButtonItem
        Me.subMultiSearch = New DevExpress.XtraBars.BarSubItem
        Me.btnProcessList = New DevExpress.XtraBars.BarButtonItem
        Me.btnMarkNode = New DevExpress.XtraBars.BarButtonItem
        Me.btnPurge = New DevExpress.XtraBars.BarButtonItem
        Me.btnFindMissing = New DevExpress.XtraBars.BarButtonItem
        Me.barMainMenu = New DevExpress.XtraBars.Bar
        Me.barController = New DevExpress.XtraBars.BarAndDockingController(Me.components)
        Me.barDockTop = New DevExpress.XtraBars.BarDockControl
        Me.barDockBottom = New DevExpress.XtraBars.BarDockControl
        Me.barDockLeft = New DevExpress.XtraBars.BarDockControl
        Me.barDockRight = New DevExpress.XtraBars.BarDockControl
        Me.subExtra = New DevExpress.XtraBars.BarSubItem
        Me.btnExtra1 = New DevExpress.XtraBars.BarButtonItem
        Me.btnExtra2 = New DevExpress.XtraBars.BarButtonItem
        Me.btnExtra3 = New DevExpress.XtraBars.BarButtonItem
        Me.lblInfo = New System.Windows.Forms.Label
        Me.lblWarning = New System.Windows.Forms.Label
        CType(Me.ProcessTree, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.barManager, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.barController, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        '_headerLabel
        '
        Me._headerLabel.Location = New System.Drawing.Point(0, 0)
        Me._headerLabel.Size = New System.Drawing.Size(909, 18)
        '
        'ProcessTree
        '
        Me.ProcessTree.AccessibleRole = System.Windows.Forms.AccessibleRole.ScrollBar
        Me.ProcessTree.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ProcessTree.Appearance.Empty.BackColor = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.ProcessTree.Appearance.Empty.BackColor2 = System.Drawing.Color.White
        Me.ProcessTree.Appearance.Empty.Options.UseBackColor = True
        Me.ProcessTree.Appearance.EvenRow.BackColor = System.Drawing.Color.FromArgb(CType(CType(248, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(248, Byte), Integer))
        Me.ProcessTree.Appearance.EvenRow.ForeColor = System.Drawing.Color.Black
        Me.ProcessTree.Appearance.EvenRow.Options.UseBackColor = True
        Me.ProcessTree.Appearance.EvenRow.Options.UseForeColor = True
        Me.ProcessTree.Appearance.FocusedCell.BackColor = System.Drawing.Color.White
        Me.ProcessTree.Appearance.FocusedCell.ForeColor = System.Drawing.Color.Black
        Me.ProcessTree.Appearance.FocusedCell.Options.UseBackColor = True
        Me.ProcessTree.Appearance.FocusedCell.Options.UseForeColor = True
        Me.ProcessTree.Appearance.FocusedRow.BackColor = System.Drawing.Color.FromArgb(CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.ProcessTree.Appearance.FocusedRow.ForeColor = System.Drawing.Color.Black
        Me.ProcessTree.Appearance.FocusedRow.Options.UseBackColor = True
        Me.ProcessTree.Appearance.FocusedRow.Options.UseForeColor = True
        Me.ProcessTree.Appearance.FooterPanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(174, Byte), Integer), CType(CType(66, Byte), Integer))
        Me.ProcessTree.Appearance.FooterPanel.BorderColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(174, Byte), Integer), CType(CType(66, Byte), Integer))
        Me.ProcessTree.Appearance.FooterPanel.ForeColor = System.Drawing.Color.Black
        Me.ProcessTree.Appearance.FooterPanel.Options.UseBackColor = True
        Me.ProcessTree.Appearance.FooterPanel.Options.UseBorderColor = True
        Me.ProcessTree.Appearance.FooterPanel.Options.UseForeColor = True
        Me.ProcessTree.Appearance.GroupButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(174, Byte), Integer), CType(CType(66, Byte), Integer))
        Me.ProcessTree.Appearance.GroupButton.BorderColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(174, Byte), Integer), CType(CType(66, Byte), Integer))
        Me.ProcessTree.Appearance.GroupButton.Options.UseBackColor = True
        Me.ProcessTree.Appearance.GroupButton.Options.UseBorderColor = True
        Me.ProcessTree.Appearance.GroupFooter.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(193, Byte), Integer), CType(CType(95, Byte), Integer))
        Me.ProcessTree.Appearance.GroupFooter.BorderColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(193, Byte), Integer), CType(CType(95, Byte), Integer))
        Me.ProcessTree.Appearance.GroupFooter.ForeColor = System.Drawing.Color.Black
        Me.ProcessTree.Appearance.GroupFooter.Options.UseBackColor = True
        Me.ProcessTree.Appearance.GroupFooter.Options.UseBorderColor = True
        Me.ProcessTree.Appearance.GroupFooter.Options.UseForeColor = True
        Me.ProcessTree.Appearance.HeaderPanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(193, Byte), Integer), CType(CType(95, Byte), Integer))
        Me.ProcessTree.Appearance.HeaderPanel.BorderColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(193, Byte), Integer), CType(CType(95, Byte), Integer))
        Me.ProcessTree.Appearance.HeaderPanel.ForeColor = System.Drawing.Color.Black
        Me.ProcessTree.Appearance.HeaderPanel.Options.UseBackColor = True
        Me.ProcessTree.Appearance.HeaderPanel.Options.UseBorderColor = True
        Me.ProcessTree.Appearance.HeaderPanel.Options.UseForeColor = True
        Me.ProcessTree.Appearance.HideSelectionRow.BackColor = System.Drawing.Color.Gainsboro
        Me.ProcessTree.Appearance.HideSelectionRow.ForeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.ProcessTree.Appearance.HideSelectionRow.Options.UseBackColor = True
        Me.ProcessTree.Appearance.HideSelectionRow.Options.UseForeColor = True
        Me.ProcessTree.Appearance.HorzLine.BackColor = System.Drawing.Color.FromArgb(CType(CType(175, Byte), Integer), CType(CType(175, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.ProcessTree.Appearance.HorzLine.Options.UseBackColor = True
        Me.ProcessTree.Appearance.OddRow.BackColor = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.ProcessTree.Appearance.OddRow.BorderColor = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.ProcessTree.Appearance.OddRow.ForeColor = System.Drawing.Color.Black
        Me.ProcessTree.Appearance.OddRow.Options.UseBackColor = True
        Me.ProcessTree.Appearance.OddRow.Options.UseBorderColor = True
        Me.ProcessTree.Appearance.OddRow.Options.UseForeColor = True
        Me.ProcessTree.Appearance.Preview.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.ProcessTree.Appearance.Preview.Font = New System.Drawing.Font("Tahoma", 7.5!)
        Me.ProcessTree.Appearance.Preview.ForeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.ProcessTree.Appearance.Preview.Options.UseBackColor = True
        Me.ProcessTree.Appearance.Preview.Options.UseFont = True
        Me.ProcessTree.Appearance.Preview.Options.UseForeColor = True
        Me.ProcessTree.Appearance.Row.BackColor = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.ProcessTree.Appearance.Row.BorderColor = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.ProcessTree.Appearance.Row.ForeColor = System.Drawing.Color.Black
        Me.ProcessTree.Appearance.Row.Options.UseBackColor = True
        Me.ProcessTree.Appearance.Row.Options.UseBorderColor = True
        Me.ProcessTree.Appearance.Row.Options.UseForeColor = True
        Me.ProcessTree.Appearance.SelectedRow.BackColor = System.Drawing.Color.FromArgb(CType(CType(215, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(215, Byte), Integer))
        Me.ProcessTree.Appearance.SelectedRow.ForeColor = System.Drawing.Color.Black
        Me.ProcessTree.Appearance.SelectedRow.Options.UseBackColor = True
        Me.ProcessTree.Appearance.SelectedRow.Options.UseForeColor = True
        Me.ProcessTree.Appearance.TreeLine.BackColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.ProcessTree.Appearance.TreeLine.Options.UseBackColor = True
        Me.ProcessTree.Appearance.VertLine.BackColor = System.Drawing.Color.FromArgb(CType(CType(175, Byte), Integer), CType(CType(175, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.ProcessTree.Appearance.VertLine.Options.UseBackColor = True
        Me.ProcessTree.BestFitVisibleOnly = True
        Me.ProcessTree.Columns.AddRange(New DevExpress.XtraTreeList.Columns.TreeListColumn() {Me.colDisplayName, Me.colProcess, Me.colPath, Me.colPid, Me.colDescription, Me.colSignature, Me.colStatus, Me.colState, Me.colLocation, Me.colHash})
        Me.ProcessTree.ColumnsImageList = Me._nodeImages
        Me.ProcessTree.Location = New System.Drawing.Point(3, 69)
        Me.ProcessTree.LookAndFeel.UseDefaultLookAndFeel = False
        Me.ProcessTree.Name = "name"
        Me.ProcessTree.OptionsBehavior.Editable = False
        Me.ProcessTree.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.ProcessTree.OptionsView.EnableAppearanceEvenRow = True
        Me.ProcessTree.OptionsView.EnableAppearanceOddRow = True
        Me.ProcessTree.SelectImageList = Me._nodeImages
        Me.ProcessTree.Size = New System.Drawing.Size(903, 362)
        Me.ProcessTree.TabIndex = 6
        Me.ProcessTree.TreeLineStyle = DevExpress.XtraTreeList.LineStyle.Solid
        AddHandler Me.ProcessTree.NodeCellStyle, AddressOf Me.ProcessTree_NodeCellStyle
        AddHandler Me.ProcessTree.NodeChanged, AddressOf Me.ProcessTree_NodeChanged
        AddHandler Me.ProcessTree.FocusedNodeChanged, AddressOf Me.ProcessTree_FocusedNodeChanged
        AddHandler Me.ProcessTree.DoubleClick, AddressOf Me.ShowInfoMenu_Click
        '
        'colDisplayName
        '
        Me.colDisplayName.AppearanceHeader.Options.UseForeColor = True
        Me.colDisplayName.AppearanceHeader.Options.UseTextOptions = True
        Me.colDisplayName.Caption = "Device.txt_diskModel"
        Me.colDisplayName.FieldName = "ProcessName"
        Me.colDisplayName.MinWidth = 33
        Me.colDisplayName.Name = "Device.txt_display_name"
        Me.colDisplayName.UnboundType = DevExpress.XtraTreeList.Data.UnboundColumnType.[String]
        Me.colDisplayName.Visible = True
        Me.colDisplayName.VisibleIndex = 0
        Me.colDisplayName.Width = 206
        '
        'colProcess
        '
        Me.colProcess.AppearanceHeader.Options.UseForeColor = True
        Me.colProcess.Caption = "Defragmentatión.txt_process_name"
        Me.colProcess.FieldName = "Defragmentatión"
        Me.colProcess.Name = "Defragmentatión"
        Me.colProcess.Visible = True
        Me.colProcess.VisibleIndex = 1
        Me.colProcess.Width = 32
        '
        'colPath
        '
        Me.colPath.AppearanceHeader.Options.UseForeColor = True
        Me.colPath.Caption = "TreeListColumn3"
        Me.colPath.FieldName = "Owner"
        Me.colPath.Name = "Text"
        Me.colPath.Visible = True
        Me.colPath.VisibleIndex = 2
        Me.colPath.Width = 57
        '
        'colPid
        '
        Me.colPid.AppearanceHeader.Options.UseForeColor = True
        Me.colPid.Caption = "TreeListColumn4"
        Me.colPid.FieldName = "Device.txt_display_name"
        Me.colPid.Name = "Localizator.txt_display_name"
        Me.colPid.Visible = True
        Me.colPid.VisibleIndex = 3
        Me.colPid.Width = 83
        '
        'colDescription
        '
        Me.colDescription.Caption = "ID.txt_description"
        Me.colDescription.FieldName = "WorkingSet"
        Me.colDescription.Name = "PID"
        Me.colDescription.Visible = True
        Me.colDescription.VisibleIndex = 4
        Me.colDescription.Width = 53
        '
        'colSignature
        '
        Me.colSignature.Caption = "TreeListColumn7"
        Me.colSignature.FieldName = "Text"
        Me.colSignature.Name = "Defragmentatión"
        Me.colSignature.Visible = True
        Me.colSignature.VisibleIndex = 5
        Me.colSignature.Width = 206
        '
        'colStatus
        '
        Me.colStatus.Caption = "TreeListColumn8"
        Me.colStatus.FieldName = "Scaners"
        Me.colStatus.Name = "Scaners"
        Me.colStatus.Visible = True
        Me.colStatus.VisibleIndex = 6
        Me.colStatus.Width = 20
        '
        'colState
        '
        Me.colState.Caption = "Tweaks"
        Me.colState.FieldName = "CreationDate"
        Me.colState.Name = "Defragmentatión"
        Me.colState.Visible = True
        Me.colState.VisibleIndex = 7
        Me.colState.Width = 20
        '
        'colLocation
        '
        Me.colLocation.Caption = "TreeListColumn10"
        Me.colLocation.FieldName = "Trojan's.txt_device_vendor"
        Me.colLocation.Name = "System.txt_win_path"
        Me.colLocation.Visible = True
        Me.colLocation.VisibleIndex = 8
        Me.colLocation.Width = 122
        '
        'colHash
        '
        Me.colHash.Caption = "TreeListColumn11"
        Me.colHash.FieldName = "Hide Comments"
        Me.colHash.Name = "PID"
        Me.colHash.Visible = True
        Me.colHash.VisibleIndex = 9
        Me.colHash.Width = 83
        '
        '_nodeImages
        '
        Me._nodeImages.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
        Me._nodeImages.ImageSize = New System.Drawing.Size(16, 16)
        Me._nodeImages.TransparentColor = System.Drawing.Color.Transparent
        '
        '_secondaryImages
        '
        Me._secondaryImages.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
        Me._secondaryImages.ImageSize = New System.Drawing.Size(16, 16)
        Me._secondaryImages.TransparentColor = System.Drawing.Color.Transparent
        '
        'barManager
        '
        Me.barManager.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.barTools, Me.barMainMenu})
        Me.barManager.Controller = Me.barController
        Me.barManager.DockControls.Add(Me.barDockTop)
        Me.barManager.DockControls.Add(Me.barDockBottom)
        Me.barManager.DockControls.Add(Me.barDockLeft)
        Me.barManager.DockControls.Add(Me.barDockRight)
        Me.barManager.Form = Me
        Me.barManager.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.btnRefresh, Me.btnOpenLocation, Me.btnInfo, Me.subSettings, Me.subTools, Me.btnPriorityLow, Me.btnPriorityHigh, Me.btnPriorityRealtime, Me.btnPriorityIdle, Me.btnPriorityBelowNormal, Me.btnPriorityAboveNormal, Me.btnDeleteSelected, Me.btnDeleteAll, Me.subExtra, Me.btnExtra1, Me.btnExtra2, Me.btnExtra3, Me.subMultiSearch, Me.btnProcessList, Me.btnMarkNode, Me.btnPurge, Me.btnFindMissing})
        Me.barManager.MainMenu = Me.barMainMenu
        Me.barManager.MaxItemId = 27
        '
        'barTools
        '
        Me.barTools.BarName = "Tools"
        Me.barTools.DockCol = 0
        Me.barTools.DockRow = 1
        Me.barTools.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.barTools.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.btnRefresh, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.btnOpenLocation, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.btnInfo, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.subSettings, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.subTools, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.btnFindMissing, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph)})
        Me.barTools.Text = "Tools"
        '
        'btnRefresh
        '
        Me.btnRefresh.Caption = "RefreshBase"
        Me.btnRefresh.Id = 0
        Me.btnRefresh.Name = "bh"
        AddHandler Me.btnRefresh.ItemClick, AddressOf Me.btnRefresh_ItemClick
        '
        'btnOpenLocation
        '
        Me.btnOpenLocation.Caption = "OpenBase"
        Me.btnOpenLocation.Id = 1
        Me.btnOpenLocation.Name = "bi"
        AddHandler Me.btnOpenLocation.ItemClick, AddressOf Me.btnOpenLocation_ItemClick
        '
        'btnInfo
        '
        Me.btnInfo.Caption = "bO"
        Me.btnInfo.Id = 2
        Me.btnInfo.Name = "bO"
        AddHandler Me.btnInfo.ItemClick, AddressOf Me.btnInfo_ItemClick
        '
        'subSettings
        '
        Me.subSettings.Caption = "TreeListOptionsMenu"
        Me.subSettings.Id = 4
        Me.subSettings.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.btnPriorityIdle), New DevExpress.XtraBars.LinkPersistInfo(Me.btnPriorityBelowNormal), New DevExpress.XtraBars.LinkPersistInfo(Me.btnPriorityLow), New DevExpress.XtraBars.LinkPersistInfo(Me.btnPriorityRealtime), New DevExpress.XtraBars.LinkPersistInfo(Me.btnPriorityHigh), New DevExpress.XtraBars.LinkPersistInfo(Me.btnPriorityAboveNormal)})
        Me.subSettings.Name = "yg"
        '
        'btnPriorityIdle
        '
        Me.btnPriorityIdle.Caption = "CloseProcess"
        Me.btnPriorityIdle.Id = 9
        Me.btnPriorityIdle.Name = "yl"
        AddHandler Me.btnPriorityIdle.ItemClick, AddressOf Me.btnPriorityIdle_ItemClick
        '
        'btnPriorityBelowNormal
        '
        Me.btnPriorityBelowNormal.Caption = "DeleteFile"
        Me.btnPriorityBelowNormal.Id = 10
        Me.btnPriorityBelowNormal.Name = "ym"
        AddHandler Me.btnPriorityBelowNormal.ItemClick, AddressOf Me.btnPriorityBelowNormal_ItemClick
        '
        'btnPriorityLow
        '
        Me.btnPriorityLow.Caption = "PriorityLow"
        Me.btnPriorityLow.Id = 6
        Me.btnPriorityLow.Name = "yi"
        AddHandler Me.btnPriorityLow.ItemClick, AddressOf Me.btnPriorityLow_ItemClick
        '
        'btnPriorityRealtime
        '
        Me.btnPriorityRealtime.Caption = "PriorityRealtime"
        Me.btnPriorityRealtime.Id = 8
        Me.btnPriorityRealtime.Name = "yk"
        AddHandler Me.btnPriorityRealtime.ItemClick, AddressOf Me.btnPriorityRealtime_ItemClick
        '
        'btnPriorityHigh
        '
        Me.btnPriorityHigh.Caption = "PriorityHigh"
        Me.btnPriorityHigh.Id = 7
        Me.btnPriorityHigh.Name = "yj"
        AddHandler Me.btnPriorityHigh.ItemClick, AddressOf Me.btnPriorityHigh_ItemClick
        '
        'btnPriorityAboveNormal
        '
        Me.btnPriorityAboveNormal.Caption = "FastDelete"
        Me.btnPriorityAboveNormal.Id = 11
        Me.btnPriorityAboveNormal.Name = "yn"
        AddHandler Me.btnPriorityAboveNormal.ItemClick, AddressOf Me.btnPriorityAboveNormal_ItemClick
        '
        'subTools
        '
        Me.subTools.Caption = "TMTools"
        Me.subTools.Id = 5
        Me.subTools.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.btnDeleteSelected), New DevExpress.XtraBars.LinkPersistInfo(Me.btnDeleteAll), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.None, False, Me.subMultiSearch, False)})
        Me.subTools.Name = "yh"
        '
        'btnDeleteSelected
        '
        Me.btnDeleteSelected.Caption = "ug_name"
        Me.btnDeleteSelected.Id = 12
        Me.btnDeleteSelected.Name = "ug_name"
        AddHandler Me.btnDeleteSelected.ItemClick, AddressOf Me.btnDeleteSelected_ItemClick
        '
        'btnDeleteAll
        '
        Me.btnDeleteAll.Caption = "up_name"
        Me.btnDeleteAll.Id = 13
        Me.btnDeleteAll.Name = "up_name"
        AddHandler Me.btnDeleteAll.ItemClick, AddressOf Me.btnDeleteAll_ItemClick
        '
        'subMultiSearch
        '
        Me.subMultiSearch.Caption = "MultiSearch"
        Me.subMultiSearch.Id = 21
        Me.subMultiSearch.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.btnProcessList), New DevExpress.XtraBars.LinkPersistInfo(Me.btnMarkNode), New DevExpress.XtraBars.LinkPersistInfo(Me.btnPurge)})
        Me.subMultiSearch.Name = "af"
        '
        'btnProcessList
        '
        Me.btnProcessList.Caption = "BarButtonItem3"
        Me.btnProcessList.Id = 22
        Me.btnProcessList.Name = "BarButtonItem3"
        AddHandler Me.btnProcessList.ItemClick, AddressOf Me.btnProcessList_ItemClick
        '
        'btnMarkNode
        '
        Me.btnMarkNode.Caption = "BarButtonItem5"
        Me.btnMarkNode.Id = 23
        Me.btnMarkNode.Name = "BarButtonItem5"
        AddHandler Me.btnMarkNode.ItemClick, AddressOf Me.btnMarkNode_ItemClick
        '
        'btnPurge
        '
        Me.btnPurge.Caption = "BarButtonItem6"
        Me.btnPurge.Id = 24
        Me.btnPurge.Name = "BarButtonItem6"
        AddHandler Me.btnPurge.ItemClick, AddressOf Me.btnPurge_ItemClick
        '
        'btnFindMissing
        '
        Me.btnFindMissing.Caption = "BarButtonItem4"
        Me.btnFindMissing.Id = 25
        Me.btnFindMissing.Name = "BarButtonItem4"
        AddHandler Me.btnFindMissing.ItemClick, AddressOf Me.btnFindMissing_ItemClick
        '
        'barMainMenu
        '
        Me.barMainMenu.BarName = "Menu"
        Me.barMainMenu.DockCol = 0
        Me.barMainMenu.DockRow = 0
        Me.barMainMenu.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.barMainMenu.OptionsBar.MultiLine = True
        Me.barMainMenu.OptionsBar.UseWholeRow = True
        Me.barMainMenu.Text = "Menu"
        '
        'barController
        '
        Me.barController.LookAndFeel.UseDefaultLookAndFeel = False
        Me.barController.PropertiesBar.AllowLinkLighting = False
        '
        'barDockTop
        '
        Me.barDockTop.CausesValidation = False
        Me.barDockTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.barDockTop.Location = New System.Drawing.Point(0, 0)
        Me.barDockTop.Size = New System.Drawing.Size(909, 51)
        '
        'barDockBottom
        '
        Me.barDockBottom.CausesValidation = False
        Me.barDockBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockBottom.Location = New System.Drawing.Point(0, 519)
        Me.barDockBottom.Size = New System.Drawing.Size(909, 0)
        '
        'barDockLeft
        '
        Me.barDockLeft.CausesValidation = False
        Me.barDockLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockLeft.Location = New System.Drawing.Point(0, 51)
        Me.barDockLeft.Size = New System.Drawing.Size(0, 468)
        '
        'barDockRight
        '
        Me.barDockRight.CausesValidation = False
        Me.barDockRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockRight.Location = New System.Drawing.Point(909, 51)
        Me.barDockRight.Size = New System.Drawing.Size(0, 468)
        '
        'subExtra
        '
        Me.subExtra.Caption = "aa"
        Me.subExtra.Id = 16
        Me.subExtra.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.btnExtra1), New DevExpress.XtraBars.LinkPersistInfo(Me.btnExtra2), New DevExpress.XtraBars.LinkPersistInfo(Me.btnExtra3)})
        Me.subExtra.Name = "aa"
        '
        'btnExtra1
        '
        Me.btnExtra1.Caption = "ab"
        Me.btnExtra1.Id = 17
        Me.btnExtra1.Name = "ab"
        '
        'btnExtra2
        '
        Me.btnExtra2.Caption = "ac"
        Me.btnExtra2.Id = 18
        Me.btnExtra2.Name = "ac"
        '
        'btnExtra3
        '
        Me.btnExtra3.Caption = "bl"
        Me.btnExtra3.Id = 19
        Me.btnExtra3.Name = "ad"
        '
        'lblInfo
        '
        Me.lblInfo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblInfo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblInfo.ForeColor = System.Drawing.Color.Navy
        Me.lblInfo.Location = New System.Drawing.Point(3, 434)
        Me.lblInfo.Name = "WatermarkLabel"
        Me.lblInfo.Size = New System.Drawing.Size(903, 49)
        Me.lblInfo.TabIndex = 8
        Me.lblInfo.Text = "Label1"
        '
        'lblWarning
        '
        Me.lblWarning.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblWarning.ForeColor = System.Drawing.Color.Red
        Me.lblWarning.Location = New System.Drawing.Point(0, 488)
        Me.lblWarning.Name = "Label1"
        Me.lblWarning.Size = New System.Drawing.Size(903, 27)
        Me.lblWarning.TabIndex = 10
        Me.lblWarning.Text = resources.GetString("Label1.Text")
        '
        'ProcessTreeView
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.lblWarning)
        Me.Controls.Add(Me.lblInfo)
        Me.Controls.Add(Me.ProcessTree)
        Me.Controls.Add(Me.barDockLeft)
        Me.Controls.Add(Me.barDockRight)
        Me.Controls.Add(Me.barDockBottom)
        Me.Controls.Add(Me.barDockTop)
        Me.Name = "sp"
        Me.Size = New System.Drawing.Size(909, 519)
        AddHandler Me.Paint, AddressOf Me.ProcessTreeView_Paint
        Me.Controls.SetChildIndex(Me.barDockTop, 0)
        Me.Controls.SetChildIndex(Me.barDockBottom, 0)
        Me.Controls.SetChildIndex(Me.barDockRight, 0)
        Me.Controls.SetChildIndex(Me.barDockLeft, 0)
        Me.Controls.SetChildIndex(Me.ProcessTree, 0)
        Me.Controls.SetChildIndex(Me.lblInfo, 0)
        Me.Controls.SetChildIndex(Me._headerLabel, 0)
        Me.Controls.SetChildIndex(Me.lblWarning, 0)
        CType(Me.ProcessTree, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.barManager, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.barController, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Private colDisplayName As DevExpress.XtraTreeList.Columns.TreeListColumn
    Private colStatus As DevExpress.XtraTreeList.Columns.TreeListColumn
    Private colProcess As DevExpress.XtraTreeList.Columns.TreeListColumn
    Private colPath As DevExpress.XtraTreeList.Columns.TreeListColumn
    Private colPid As DevExpress.XtraTreeList.Columns.TreeListColumn
    Private colLocation As DevExpress.XtraTreeList.Columns.TreeListColumn
    Private colDescription As DevExpress.XtraTreeList.Columns.TreeListColumn
    Private colSignature As DevExpress.XtraTreeList.Columns.TreeListColumn
    Private colHash As DevExpress.XtraTreeList.Columns.TreeListColumn
    Private colState As DevExpress.XtraTreeList.Columns.TreeListColumn
    Private components As System.ComponentModel.IContainer
    Private _nodeImages As System.Windows.Forms.ImageList
    Public _secondaryImages As System.Windows.Forms.ImageList
    Public ProcessTree As DevExpress.XtraTreeList.TreeList
    Private barManager As DevExpress.XtraBars.BarManager
    Private barTools As DevExpress.XtraBars.Bar
    Private barMainMenu As DevExpress.XtraBars.Bar
    Private barDockTop As DevExpress.XtraBars.BarDockControl
    Private barDockBottom As DevExpress.XtraBars.BarDockControl
    Private barDockLeft As DevExpress.XtraBars.BarDockControl
    Private barDockRight As DevExpress.XtraBars.BarDockControl
    Private btnRefresh As DevExpress.XtraBars.BarButtonItem
    Private btnOpenLocation As DevExpress.XtraBars.BarButtonItem
    Private btnInfo As DevExpress.XtraBars.BarButtonItem
    Private subSettings As DevExpress.XtraBars.BarSubItem
    Private subTools As DevExpress.XtraBars.BarSubItem
    Private btnPriorityLow As DevExpress.XtraBars.BarButtonItem
    Private btnPriorityHigh As DevExpress.XtraBars.BarButtonItem
    Private btnPriorityRealtime As DevExpress.XtraBars.BarButtonItem
    Private btnPriorityIdle As DevExpress.XtraBars.BarButtonItem
    Private btnPriorityBelowNormal As DevExpress.XtraBars.BarButtonItem
    Private btnPriorityAboveNormal As DevExpress.XtraBars.BarButtonItem
    Private btnDeleteSelected As DevExpress.XtraBars.BarButtonItem
    Private btnDeleteAll As DevExpress.XtraBars.BarButtonItem
    Private subExtra As DevExpress.XtraBars.BarSubItem
    Private btnExtra1 As DevExpress.XtraBars.BarButtonItem
    Private btnExtra2 As DevExpress.XtraBars.BarButtonItem
    Private btnExtra3 As DevExpress.XtraBars.BarButtonItem
    Private barController As DevExpress.XtraBars.BarAndDockingController
    Private subMultiSearch As DevExpress.XtraBars.BarSubItem
    Private btnProcessList As DevExpress.XtraBars.BarButtonItem
    Private btnMarkNode As DevExpress.XtraBars.BarButtonItem
    Private btnPurge As DevExpress.XtraBars.BarButtonItem
    Private lblInfo As System.Windows.Forms.Label
    Private btnFindMissing As DevExpress.XtraBars.BarButtonItem
    Private lblWarning As System.Windows.Forms.Label
End Class
