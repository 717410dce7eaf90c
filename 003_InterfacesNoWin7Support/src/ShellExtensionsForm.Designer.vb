Imports Localizator

Partial Class ShellExtensionsForm
    Inherits CollapsiblePanel

#Region " Components "
    Private components As System.ComponentModel.IContainer
    Private BarAndDockingController1 As DevExpress.XtraBars.BarAndDockingController
    Private ImageList1 As System.Windows.Forms.ImageList
    Private timeCheck As System.Windows.Forms.Timer
    Private BarManager As DevExpress.XtraBars.BarManager
    Private Bar1 As DevExpress.XtraBars.Bar
    Private Bar2 As DevExpress.XtraBars.Bar
    Private BarDockControl1 As DevExpress.XtraBars.BarDockControl
    Private BarDockControl2 As DevExpress.XtraBars.BarDockControl
    Private BarDockControl3 As DevExpress.XtraBars.BarDockControl
    Private BarDockControl4 As DevExpress.XtraBars.BarDockControl
    Private lvDpb As System.Windows.Forms.ListView
    Private ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Private ColumnHeader6 As System.Windows.Forms.ColumnHeader
    Private ColumnHeader7 As System.Windows.Forms.ColumnHeader
    Private ColumnHeader8 As System.Windows.Forms.ColumnHeader
    Private ColumnHeader9 As System.Windows.Forms.ColumnHeader
    Private BarButtonItem1 As DevExpress.XtraBars.BarButtonItem
    Private BarButtonItem2 As DevExpress.XtraBars.BarButtonItem
#End Region

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private Sub InitializeComponent()
        components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ShellExtensionsForm))
        Me.BarAndDockingController1 = New DevExpress.XtraBars.BarAndDockingController(Me.components)
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.timeCheck = New System.Windows.Forms.Timer(Me.components)
        Me.BarManager = New DevExpress.XtraBars.BarManager(Me.components)
        Me.Bar1 = New DevExpress.XtraBars.Bar
        Me.BarButtonItem1 = New DevExpress.XtraBars.BarButtonItem
        Me.BarButtonItem2 = New DevExpress.XtraBars.BarButtonItem
        Me.Bar2 = New DevExpress.XtraBars.Bar
        Me.BarDockControl1 = New DevExpress.XtraBars.BarDockControl
        Me.BarDockControl2 = New DevExpress.XtraBars.BarDockControl
        Me.BarDockControl3 = New DevExpress.XtraBars.BarDockControl
        Me.BarDockControl4 = New DevExpress.XtraBars.BarDockControl
        Me.lvDpb = New System.Windows.Forms.ListView
        Me.ColumnHeader5 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader6 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader7 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader8 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader9 = New System.Windows.Forms.ColumnHeader
        CType(Me.BarAndDockingController1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BarManager, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        '_headerLabel
        '
        Me._headerLabel.Location = New System.Drawing.Point(0, 0)
        Me._headerLabel.Size = New System.Drawing.Size(650, 18)
        '
        'BarAndDockingController1
        '
        Me.BarAndDockingController1.LookAndFeel.SkinName = "Black"
        Me.BarAndDockingController1.LookAndFeel.UseDefaultLookAndFeel = False
        Me.BarAndDockingController1.PropertiesBar.AllowLinkLighting = False
        '
        'ImageList1
        '
        Me.ImageList1.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.ImageList1.ImageSize = New System.Drawing.Size(32, 32)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'BarManager
        '
        Me.BarManager.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.Bar1, Me.Bar2})
        Me.BarManager.Controller = Me.BarAndDockingController1
        Me.BarManager.DockControls.Add(Me.BarDockControl1)
        Me.BarManager.DockControls.Add(Me.BarDockControl2)
        Me.BarManager.DockControls.Add(Me.BarDockControl3)
        Me.BarManager.DockControls.Add(Me.BarDockControl4)
        Me.BarManager.Form = Me
        Me.BarManager.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.BarButtonItem1, Me.BarButtonItem2})
        Me.BarManager.MainMenu = Me.Bar2
        Me.BarManager.MaxItemId = 2
        '
        'Bar1
        '
        Me.Bar1.BarName = "Tools".Tr(1081).Tr(1081)
        Me.Bar1.DockCol = 0
        Me.Bar1.DockRow = 1
        Me.Bar1.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.Bar1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.BarButtonItem1, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.BarButtonItem2, "", True, True, True, 0, Nothing, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph)})
        Me.Bar1.Text = "Tools".Tr(1081).Tr(1081)
        '
        'BarButtonItem1
        '
        Me.BarButtonItem1.Caption = "Ctrl_Delete".Tr(1565)
        Me.BarButtonItem1.Glyph = CType(resources.GetObject("BarButtonItem1.Glyph"), System.Drawing.Image)
        Me.BarButtonItem1.Id = 0
        Me.BarButtonItem1.Name = "BarButtonItem1"
        AddHandler BarButtonItem1.ItemClick, AddressOf Me.DeleteItem
        '
        'BarButtonItem2
        '
        Me.BarButtonItem2.Caption = "Ctrl_Restore".Tr(1608)
        Me.BarButtonItem2.Glyph = CType(resources.GetObject("BarButtonItem2.Glyph"), System.Drawing.Image)
        Me.BarButtonItem2.Id = 1
        Me.BarButtonItem2.Name = "BarButtonItem2"
        AddHandler BarButtonItem2.ItemClick, AddressOf Me.cDpbDel
        '
        'Bar2
        '
        Me.Bar2.BarName = "Menu".Tr(1252).Tr(1252)
        Me.Bar2.DockCol = 0
        Me.Bar2.DockRow = 0
        Me.Bar2.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.Bar2.OptionsBar.MultiLine = True
        Me.Bar2.OptionsBar.UseWholeRow = True
        Me.Bar2.Text = "Menu".Tr(1252).Tr(1252)
        '
        'lvDpb
        '
        Me.lvDpb.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader5, Me.ColumnHeader6, Me.ColumnHeader7, Me.ColumnHeader8, Me.ColumnHeader9})
        Me.lvDpb.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvDpb.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lvDpb.FullRowSelect = True
        Me.lvDpb.GridLines = True
        Me.lvDpb.HideSelection = False
        Me.lvDpb.Location = New System.Drawing.Point(0, 67)
        Me.lvDpb.MultiSelect = False
        Me.lvDpb.Name = "lvDpb"
        Me.lvDpb.Size = New System.Drawing.Size(650, 407)
        Me.lvDpb.SmallImageList = Me.ImageList1
        Me.lvDpb.TabIndex = 4
        Me.lvDpb.UseCompatibleStateImageBehavior = False
        Me.lvDpb.View = System.Windows.Forms.View.Details
        AddHandler lvDpb.SelectedIndexChanged, AddressOf Me.CheckItems
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Text = "Item_Name".Tr(1610)
        Me.ColumnHeader5.Width = 140
        '
        'ColumnHeader6
        '
        Me.ColumnHeader6.Text = "Item_Path".Tr(1611)
        Me.ColumnHeader6.Width = 171
        '
        'ColumnHeader7
        '
        Me.ColumnHeader7.Text = "Item_Command".Tr(1612)
        Me.ColumnHeader7.Width = 350
        '
        'ColumnHeader8
        '
        Me.ColumnHeader8.Text = "Item_Reg".Tr(1613)
        Me.ColumnHeader8.Width = 140
        '
        'ColumnHeader9
        '
        Me.ColumnHeader9.Text = "Item_Default".Tr(1614)
        Me.ColumnHeader9.Width = 0
        '
        'ShellExtensionsForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.lvDpb)
        Me.Controls.Add(Me.BarDockControl3)
        Me.Controls.Add(Me.BarDockControl4)
        Me.Controls.Add(Me.BarDockControl2)
        Me.Controls.Add(Me.BarDockControl1)
        Me.Name = "ucDpb"
        Me.Size = New System.Drawing.Size(650, 474)
        Me.Controls.SetChildIndex(Me.BarDockControl1, 0)
        Me.Controls.SetChildIndex(Me.BarDockControl2, 0)
        Me.Controls.SetChildIndex(Me.BarDockControl4, 0)
        Me.Controls.SetChildIndex(Me.BarDockControl3, 0)
        Me.Controls.SetChildIndex(Me.lvDpb, 0)
        Me.Controls.SetChildIndex(Me._headerLabel, 0)
        CType(Me.BarAndDockingController1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BarManager, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
