Partial Class ItemListForm
    Inherits CollapsiblePanel

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso Me.components IsNot Nothing Then
            Me.components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    ''' <summary>
    ''' Требуется переменная конструктора.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim componentResourceManager As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ItemListForm))

        Me.BarManager_Base = New DevExpress.XtraBars.BarManager(Me.components)
        Me.Bar_Main = New DevExpress.XtraBars.Bar()
        Me.BarButtonItem_Bar_Main_Turn = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem_Bar_Main_List_Add = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem_Bar_Main_List_Change = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem_Bar_Main_Selected_Remove = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem_Bar_Main_Selected_Refresh = New DevExpress.XtraBars.BarButtonItem()
        Me.Bar_MainMenu = New DevExpress.XtraBars.Bar()
        Me.BarAndDockingController_Base = New DevExpress.XtraBars.BarAndDockingController(Me.components)
        Me.BarDockControl_Base_Top = New DevExpress.XtraBars.BarDockControl()
        Me.BarDockControl_Base_Buttom = New DevExpress.XtraBars.BarDockControl()
        Me.BarDockControl_Base_Left = New DevExpress.XtraBars.BarDockControl()
        Me.BarDockControl_Base_Right = New DevExpress.XtraBars.BarDockControl()
        Me.BarButtonItem_Bar_Main_Selected_Rename = New DevExpress.XtraBars.BarButtonItem()
        Me.ListView_Main_List = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader4 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader5 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader6 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader7 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader8 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader9 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader10 = New System.Windows.Forms.ColumnHeader()
        Me.ImageList_Main_Images = New System.Windows.Forms.ImageList(Me.components)
        Me.Timer_Main_DelayedLoad = New System.Windows.Forms.Timer(Me.components)
        CType(Me.BarManager_Base, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BarAndDockingController_Base, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        '_headerLabel
        '
        Me._headerLabel.Location = New System.Drawing.Point(0, 0)
        Me._headerLabel.Size = New System.Drawing.Size(818, 18)
        '
        'BarManager_Base
        '
        Me.BarManager_Base.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.Bar_Main, Me.Bar_MainMenu})
        Me.BarManager_Base.Controller = Me.BarAndDockingController_Base
        Me.BarManager_Base.DockControls.Add(Me.BarDockControl_Base_Top)
        Me.BarManager_Base.DockControls.Add(Me.BarDockControl_Base_Buttom)
        Me.BarManager_Base.DockControls.Add(Me.BarDockControl_Base_Left)
        Me.BarManager_Base.DockControls.Add(Me.BarDockControl_Base_Right)
        Me.BarManager_Base.Form = Me
        Me.BarManager_Base.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.BarButtonItem_Bar_Main_Selected_Rename, Me.BarButtonItem_Bar_Main_Turn, Me.BarButtonItem_Bar_Main_List_Add, Me.BarButtonItem_Bar_Main_List_Change, Me.BarButtonItem_Bar_Main_Selected_Remove, Me.BarButtonItem_Bar_Main_Selected_Refresh})
        Me.BarManager_Base.MainMenu = Me.Bar_MainMenu
        Me.BarManager_Base.MaxItemId = 8
        '
        'Bar_Main
        '
        Me.Bar_Main.BarName = "Tools"
        Me.Bar_Main.DockCol = 0
        Me.Bar_Main.DockRow = 1
        Me.Bar_Main.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.Bar_Main.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.BarButtonItem_Bar_Main_Turn, "", True, True, True, 0, Nothing, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.BarButtonItem_Bar_Main_List_Add, "", True, True, True, 0, Nothing, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.BarButtonItem_Bar_Main_List_Change, "", True, True, True, 0, Nothing, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.BarButtonItem_Bar_Main_Selected_Remove, "", True, True, True, 0, Nothing, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.BarButtonItem_Bar_Main_Selected_Refresh, "", True, True, True, 0, Nothing, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph)})
        Me.Bar_Main.Text = "Configurations"
        '
        'BarButtonItem_Bar_Main_Turn
        '
        Me.BarButtonItem_Bar_Main_Turn.Caption = "Hidden sessions"
        Me.BarButtonItem_Bar_Main_Turn.Glyph = CType(componentResourceManager.GetObject("BarButtonItem_Bar_Main_Turn.Glyph"), System.Drawing.Image)
        Me.BarButtonItem_Bar_Main_Turn.Id = 1
        Me.BarButtonItem_Bar_Main_Turn.Name = "BarButtonItem_Bar_Main_Turn"
        AddHandler Me.BarButtonItem_Bar_Main_Turn.ItemClick, AddressOf Me.BarButtonItem_Bar_Main_Selected_Ref_ItemClick
        '
        'BarButtonItem_Bar_Main_List_Add
        '
        Me.BarButtonItem_Bar_Main_List_Add.Caption = "Add new"
        Me.BarButtonItem_Bar_Main_List_Add.Glyph = CType(componentResourceManager.GetObject("BarButtonItem_Bar_Main_List_Add.Glyph"), System.Drawing.Image)
        Me.BarButtonItem_Bar_Main_List_Add.Id = 2
        Me.BarButtonItem_Bar_Main_List_Add.Name = "BarButtonItem_Bar_Main_List_Add"
        AddHandler Me.BarButtonItem_Bar_Main_List_Add.ItemClick, AddressOf Me.BarButtonItem_Bar_Main_Turn_ItemClick
        '
        'BarButtonItem_Bar_Main_List_Change
        '
        Me.BarButtonItem_Bar_Main_List_Change.Caption = "Refresh icons"
        Me.BarButtonItem_Bar_Main_List_Change.Glyph = CType(componentResourceManager.GetObject("BarButtonItem_Bar_Main_List_Change.Glyph"), System.Drawing.Image)
        Me.BarButtonItem_Bar_Main_List_Change.Id = 3
        Me.BarButtonItem_Bar_Main_List_Change.Name = "BarButtonItem_Bar_Main_List_Change"
        AddHandler Me.BarButtonItem_Bar_Main_List_Change.ItemClick, AddressOf Me.BarButtonItem_Bar_Main_List_Add_ItemClick
        '
        'BarButtonItem_Bar_Main_Selected_Remove
        '
        Me.BarButtonItem_Bar_Main_Selected_Remove.Caption = "Remove"
        Me.BarButtonItem_Bar_Main_Selected_Remove.Glyph = CType(componentResourceManager.GetObject("BarButtonItem_Bar_Main_Selected_Remove.Glyph"), System.Drawing.Image)
        Me.BarButtonItem_Bar_Main_Selected_Remove.Id = 4
        Me.BarButtonItem_Bar_Main_Selected_Remove.Name = "BarButtonItem_Bar_Main_Selected_Remove"
        AddHandler Me.BarButtonItem_Bar_Main_Selected_Remove.ItemClick, AddressOf Me.BarButtonItem_Bar_Main_List_Change_ItemClick
        '
        'BarButtonItem_Bar_Main_Selected_Refresh
        '
        Me.BarButtonItem_Bar_Main_Selected_Refresh.Caption = "Tho"
        Me.BarButtonItem_Bar_Main_Selected_Refresh.Glyph = CType(componentResourceManager.GetObject("BarButtonItem_Bar_Main_Selected_Refresh.Glyph"), System.Drawing.Image)
        Me.BarButtonItem_Bar_Main_Selected_Refresh.Id = 5
        Me.BarButtonItem_Bar_Main_Selected_Refresh.Name = "BarButtonItem_Bar_Main_Selected_Refresh"
        AddHandler Me.BarButtonItem_Bar_Main_Selected_Refresh.ItemClick, AddressOf Me.BarButtonItem_Bar_Main_Selected_Remove_ItemClick
        '
        'Bar_MainMenu
        '
        Me.Bar_MainMenu.BarName = "Main menu"
        Me.Bar_MainMenu.DockCol = 0
        Me.Bar_MainMenu.DockRow = 0
        Me.Bar_MainMenu.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.Bar_MainMenu.OptionsBar.MultiLine = True
        Me.Bar_MainMenu.OptionsBar.UseWholeRow = True
        Me.Bar_MainMenu.Text = "Main menu"
        '
        'BarAndDockingController_Base
        '
        Me.BarAndDockingController_Base.LookAndFeel.SkinName = "Office 2007 Blue"
        Me.BarAndDockingController_Base.LookAndFeel.UseDefaultLookAndFeel = False
        Me.BarAndDockingController_Base.PropertiesBar.AllowLinkLighting = False
        '
        'BarButtonItem_Bar_Main_Selected_Rename
        '
        Me.BarButtonItem_Bar_Main_Selected_Rename.Caption = "Фиксанко ахаха =)"
        Me.BarButtonItem_Bar_Main_Selected_Rename.Id = 0
        Me.BarButtonItem_Bar_Main_Selected_Rename.Name = "BarButtonItem_Bar_Main_Selected_Rename"
        '
        'ListView_Main_List
        '
        Me.ListView_Main_List.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3, Me.ColumnHeader4, Me.ColumnHeader5, Me.ColumnHeader6, Me.ColumnHeader7, Me.ColumnHeader8, Me.ColumnHeader9, Me.ColumnHeader10})
        Me.ListView_Main_List.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListView_Main_List.HideSelection = False
        Me.ListView_Main_List.LargeImageList = Me.ImageList_Main_Images
        Me.ListView_Main_List.Location = New System.Drawing.Point(0, 67)
        Me.ListView_Main_List.MultiSelect = False
        Me.ListView_Main_List.Name = "ListView_Main_List"
        Me.ListView_Main_List.Size = New System.Drawing.Size(818, 393)
        Me.ListView_Main_List.TabIndex = 14
        Me.ListView_Main_List.UseCompatibleStateImageBehavior = False
        '
        'ImageList_Main_Images
        '
        Me.ImageList_Main_Images.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.ImageList_Main_Images.ImageSize = New System.Drawing.Size(32, 32)
        Me.ImageList_Main_Images.TransparentColor = System.Drawing.Color.Transparent
        '
        'Timer_Main_DelayedLoad
        '
        AddHandler Me.Timer_Main_DelayedLoad.Tick, AddressOf Me.Timer_CheckChanges_Tick
        '
        'ItemListForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.Controls.Add(Me.ListView_Main_List)
        Me.Controls.Add(Me.BarDockControl_Base_Left)
        Me.Controls.Add(Me.BarDockControl_Base_Right)
        Me.Controls.Add(Me.BarDockControl_Base_Buttom)
        Me.Controls.Add(Me.BarDockControl_Base_Top)
        Me.Name = "Configurations"
        Me.Size = New System.Drawing.Size(818, 460)
        Me.Controls.SetChildIndex(Me.BarDockControl_Base_Top, 0)
        Me.Controls.SetChildIndex(Me.BarDockControl_Base_Buttom, 0)
        Me.Controls.SetChildIndex(Me.BarDockControl_Base_Right, 0)
        Me.Controls.SetChildIndex(Me.BarDockControl_Base_Left, 0)
        Me.Controls.SetChildIndex(Me.ListView_Main_List, 0)
        Me.Controls.SetChildIndex(Me._headerLabel, 0)
        CType(Me.BarManager_Base, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BarAndDockingController_Base, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Private ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Private ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Private ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Private ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Private ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Private ColumnHeader6 As System.Windows.Forms.ColumnHeader
    Private ColumnHeader7 As System.Windows.Forms.ColumnHeader
    Private ColumnHeader8 As System.Windows.Forms.ColumnHeader
    Private ColumnHeader9 As System.Windows.Forms.ColumnHeader
    Private ColumnHeader10 As System.Windows.Forms.ColumnHeader
    Private BarManager_Base As DevExpress.XtraBars.BarManager
    Private Bar_Main As DevExpress.XtraBars.Bar
    Private BarButtonItem_Bar_Main_Turn As DevExpress.XtraBars.BarButtonItem
    Private Bar_MainMenu As DevExpress.XtraBars.Bar
    Private BarAndDockingController_Base As DevExpress.XtraBars.BarAndDockingController
    Private BarDockControl_Base_Top As DevExpress.XtraBars.BarDockControl
    Private BarDockControl_Base_Buttom As DevExpress.XtraBars.BarDockControl
    Private BarDockControl_Base_Left As DevExpress.XtraBars.BarDockControl
    Private BarDockControl_Base_Right As DevExpress.XtraBars.BarDockControl
    Private ListView_Main_List As System.Windows.Forms.ListView
    Private ImageList_Main_Images As System.Windows.Forms.ImageList
    Private BarButtonItem_Bar_Main_List_Add As DevExpress.XtraBars.BarButtonItem
    Private BarButtonItem_Bar_Main_List_Change As DevExpress.XtraBars.BarButtonItem
    Private BarButtonItem_Bar_Main_Selected_Remove As DevExpress.XtraBars.BarButtonItem
    Private BarButtonItem_Bar_Main_Selected_Rename As DevExpress.XtraBars.BarButtonItem
    Private BarButtonItem_Bar_Main_Selected_Refresh As DevExpress.XtraBars.BarButtonItem
    Private Timer_Main_DelayedLoad As System.Windows.Forms.Timer
End Class
