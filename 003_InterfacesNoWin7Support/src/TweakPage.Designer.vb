Partial Class TweakPage
    Inherits TaskRunnerBase(Of RegistryFinding)

    Private components As System.ComponentModel.IContainer


    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim ListViewItem13 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("")
        Dim ListViewItem14 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("")
        Dim ListViewItem15 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("")
        Dim ListViewItem16 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("")
        Dim ListViewItem17 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("")
        Dim ListViewItem18 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("")
        Dim ListViewItem19 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("")
        Me.RInternetConnection = New BooleanTweakCheckBox()
        Me.RBluetooth = New BooleanTweakCheckBox()
        Me.RAdapters = New BooleanTweakCheckBox()
        Me.RRouter = New BooleanTweakCheckBox()
        Me.RPrinter = New BooleanTweakCheckBox()
        Me.RPicture = New BooleanTweakCheckBox()
        Me.RItunes = New BooleanTweakCheckBox()
        Me.EInternetConnection = New ProgramsLauncherButton()
        Me.EBluetooth = New ProgramsLauncherButton()
        Me.EAdapter = New ProgramsLauncherButton()
        Me.ERouter = New ProgramsLauncherButton()
        Me.EPrinter = New ProgramsLauncherButton()
        Me.EPicture = New ProgramsLauncherButton()
        Me.EItunes = New ProgramsLauncherButton()
        Me.InternetConnectionLabel = New System.Windows.Forms.Label()
        Me.BluetoothLabel = New System.Windows.Forms.Label()
        Me.AdapterLabel = New System.Windows.Forms.Label()
        Me.RouterLabel = New System.Windows.Forms.Label()
        Me.PrinterLabel = New System.Windows.Forms.Label()
        Me.PictureLabel = New System.Windows.Forms.Label()
        Me.ItunesLabel = New System.Windows.Forms.Label()
        Me.RDevicesStarter = New ProgramsLauncherButton()
        Me.RSystemConfiguration = New ProgramsLauncherButton()
        Me.RSystemTo = New ProgramsLauncherButton()
        Me.DDevicesStarter = New ProgramsLauncherButton()
        Me.DGroups = New ProgramsLauncherButton()
        Me.DService = New ProgramsLauncherButton()
        Me.DUsers = New ProgramsLauncherButton()
        Me.bExportList = New DevExpress.XtraEditors.SimpleButton()
        Me.bImportList = New DevExpress.XtraEditors.SimpleButton()
        Me.ListView1 = New DockedListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader10 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader11 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader12 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.RestorePointLabel = New DevExpress.XtraEditors.LabelControl()
        Me.cRestorePoint = New ProgramsLauncherButton()
        Me.bRemoveAll = New ProgramsLauncherButton()
        Me.ListView2 = New DockedListView()
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader4 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader5 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader6 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.bRemove = New ProgramsLauncherButton()
        CType(Me.RInternetConnection.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RBluetooth.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RAdapters.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RRouter.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RPrinter.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RPicture.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RItunes.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        '_headerLabel
        '
        Me._headerLabel.Location = New System.Drawing.Point(0, 0)
        Me._headerLabel.Size = New System.Drawing.Size(863, 18)
        Me._headerLabel.Text = Localizator.SG.Tr(Localizator.SG.Tr("Wizard", 1349), 1349)
        '
        'RInternetConnection
        '
        Me.RInternetConnection.EditValue = True
        Me.RInternetConnection.RunInBackground = False
        Me.RInternetConnection.Location = New System.Drawing.Point(6, 31)
        Me.RInternetConnection.Name = "RInternetConnection"
        Me.RInternetConnection.Properties.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.RInternetConnection.Properties.Appearance.ForeColor = System.Drawing.Color.FromArgb(CType(CType(21, Byte), Integer), CType(CType(66, Byte), Integer), CType(CType(139, Byte), Integer))
        Me.RInternetConnection.Properties.Appearance.Options.UseBackColor = True
        Me.RInternetConnection.Properties.Appearance.Options.UseForeColor = True
        Me.RInternetConnection.Properties.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.Default
        Me.RInternetConnection.Properties.Caption = "re-enable"
        Me.RInternetConnection.Properties.LookAndFeel.SkinName = "Office 2010 Black"
        Me.RInternetConnection.Properties.LookAndFeel.UseDefaultLookAndFeel = False
        Me.RInternetConnection.Size = New System.Drawing.Size(173, 18)
        Me.RInternetConnection.TabIndex = 7
        Me.RInternetConnection.Tweaker = Nothing
        Me.RInternetConnection.IsPersistent = True
        '
        'RBluetooth
        '
        Me.RBluetooth.EditValue = True
        Me.RBluetooth.RunInBackground = False
        Me.RBluetooth.Location = New System.Drawing.Point(6, 67)
        Me.RBluetooth.Name = "RBluetooth"
        Me.RBluetooth.Properties.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.RBluetooth.Properties.Appearance.ForeColor = System.Drawing.Color.FromArgb(CType(CType(21, Byte), Integer), CType(CType(66, Byte), Integer), CType(CType(139, Byte), Integer))
        Me.RBluetooth.Properties.Appearance.Options.UseBackColor = True
        Me.RBluetooth.Properties.Appearance.Options.UseForeColor = True
        Me.RBluetooth.Properties.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.Default
        Me.RBluetooth.Properties.Caption = Localizator.SG.Tr("re-enable", 1350)
        Me.RBluetooth.Properties.LookAndFeel.SkinName = "Office 2010 Blue"
        Me.RBluetooth.Properties.LookAndFeel.UseDefaultLookAndFeel = False
        Me.RBluetooth.Size = New System.Drawing.Size(163, 18)
        Me.RBluetooth.TabIndex = 9
        Me.RBluetooth.Tweaker = Nothing
        Me.RBluetooth.IsPersistent = True
        '
        'RAdapters
        '
        Me.RAdapters.EditValue = True
        Me.RAdapters.RunInBackground = False
        Me.RAdapters.Location = New System.Drawing.Point(6, 103)
        Me.RAdapters.Name = "RAdapters"
        Me.RAdapters.Properties.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.RAdapters.Properties.Appearance.ForeColor = System.Drawing.Color.FromArgb(CType(CType(21, Byte), Integer), CType(CType(66, Byte), Integer), CType(CType(139, Byte), Integer))
        Me.RAdapters.Properties.Appearance.Options.UseBackColor = True
        Me.RAdapters.Properties.Appearance.Options.UseForeColor = True
        Me.RAdapters.Properties.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.Default
        Me.RAdapters.Properties.Caption = Localizator.SG.Tr("re-enable", 1351)
        Me.RAdapters.Properties.LookAndFeel.SkinName = "Money Twins"
        Me.RAdapters.Properties.LookAndFeel.UseDefaultLookAndFeel = False
        Me.RAdapters.Size = New System.Drawing.Size(141, 18)
        Me.RAdapters.TabIndex = 11
        Me.RAdapters.Tweaker = Nothing
        Me.RAdapters.IsPersistent = True
        '
        'RRouter
        '
        Me.RRouter.EditValue = True
        Me.RRouter.RunInBackground = False
        Me.RRouter.Location = New System.Drawing.Point(6, 139)
        Me.RRouter.Name = "RRouter"
        Me.RRouter.Properties.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.RRouter.Properties.Appearance.ForeColor = System.Drawing.Color.FromArgb(CType(CType(21, Byte), Integer), CType(CType(66, Byte), Integer), CType(CType(139, Byte), Integer))
        Me.RRouter.Properties.Appearance.Options.UseBackColor = True
        Me.RRouter.Properties.Appearance.Options.UseForeColor = True
        Me.RRouter.Properties.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.Default
        Me.RRouter.Properties.Caption = Localizator.SG.Tr("re-enable", 1352)
        Me.RRouter.Properties.LookAndFeel.SkinName = "Office 2010 Blue"
        Me.RRouter.Properties.LookAndFeel.UseDefaultLookAndFeel = False
        Me.RRouter.Size = New System.Drawing.Size(153, 18)
        Me.RRouter.TabIndex = 12
        Me.RRouter.Tweaker = Nothing
        Me.RRouter.IsPersistent = True
        '
        'RPrinter
        '
        Me.RPrinter.EditValue = True
        Me.RPrinter.RunInBackground = False
        Me.RPrinter.Location = New System.Drawing.Point(6, 175)
        Me.RPrinter.Name = "RPrinter"
        Me.RPrinter.Properties.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.RPrinter.Properties.Appearance.ForeColor = System.Drawing.Color.FromArgb(CType(CType(21, Byte), Integer), CType(CType(66, Byte), Integer), CType(CType(139, Byte), Integer))
        Me.RPrinter.Properties.Appearance.Options.UseBackColor = True
        Me.RPrinter.Properties.Appearance.Options.UseForeColor = True
        Me.RPrinter.Properties.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.Default
        Me.RPrinter.Properties.Caption = Localizator.SG.Tr("re-enable", 1353)
        Me.RPrinter.Properties.LookAndFeel.SkinName = "Office 2010 Black"
        Me.RPrinter.Properties.LookAndFeel.UseDefaultLookAndFeel = False
        Me.RPrinter.Size = New System.Drawing.Size(163, 18)
        Me.RPrinter.TabIndex = 13
        Me.RPrinter.Tweaker = Nothing
        Me.RPrinter.IsPersistent = True
        '
        'RPicture
        '
        Me.RPicture.EditValue = True
        Me.RPicture.RunInBackground = False
        Me.RPicture.Location = New System.Drawing.Point(6, 211)
        Me.RPicture.Name = "RPicture"
        Me.RPicture.Properties.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.RPicture.Properties.Appearance.ForeColor = System.Drawing.Color.FromArgb(CType(CType(21, Byte), Integer), CType(CType(66, Byte), Integer), CType(CType(139, Byte), Integer))
        Me.RPicture.Properties.Appearance.Options.UseBackColor = True
        Me.RPicture.Properties.Appearance.Options.UseForeColor = True
        Me.RPicture.Properties.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.Default
        Me.RPicture.Properties.Caption = "Media"
        Me.RPicture.Properties.LookAndFeel.SkinName = "Office 2010 Blue"
        Me.RPicture.Properties.LookAndFeel.UseDefaultLookAndFeel = False
        Me.RPicture.Size = New System.Drawing.Size(65, 18)
        Me.RPicture.TabIndex = 14
        Me.RPicture.Tweaker = Nothing
        Me.RPicture.IsPersistent = True
        '
        'RItunes
        '
        Me.RItunes.EditValue = True
        Me.RItunes.RunInBackground = False
        Me.RItunes.Location = New System.Drawing.Point(6, 247)
        Me.RItunes.Name = "RItunes"
        Me.RItunes.Properties.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.RItunes.Properties.Appearance.ForeColor = System.Drawing.Color.FromArgb(CType(CType(21, Byte), Integer), CType(CType(66, Byte), Integer), CType(CType(139, Byte), Integer))
        Me.RItunes.Properties.Appearance.Options.UseBackColor = True
        Me.RItunes.Properties.Appearance.Options.UseForeColor = True
        Me.RItunes.Properties.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.Default
        Me.RItunes.Properties.Caption = Localizator.SG.Tr("renew", 1354)
        Me.RItunes.Properties.LookAndFeel.SkinName = "Office 2010 Black"
        Me.RItunes.Properties.LookAndFeel.UseDefaultLookAndFeel = False
        Me.RItunes.Size = New System.Drawing.Size(66, 18)
        Me.RItunes.TabIndex = 15
        Me.RItunes.Tweaker = Nothing
        Me.RItunes.IsPersistent = True
        '
        'EInternetConnection
        '
        Me.EInternetConnection.Appearance.ForeColor = System.Drawing.Color.FromArgb(CType(CType(62, Byte), Integer), CType(CType(97, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.EInternetConnection.Appearance.Options.UseForeColor = True
        Me.EInternetConnection.Appearance.Options.UseTextOptions = True
        Me.EInternetConnection.Cursor = System.Windows.Forms.Cursors.Default
        Me.EInternetConnection.Enabled = False
        Me.EInternetConnection.Location = New System.Drawing.Point(316, 33)
        Me.EInternetConnection.LookAndFeel.SkinName = "Office 2010 Black"
        Me.EInternetConnection.LookAndFeel.UseDefaultLookAndFeel = False
        Me.EInternetConnection.Name = "EInternetConnection"
        Me.EInternetConnection.Size = New System.Drawing.Size(60, 25)
        Me.EInternetConnection.TabIndex = 17
        Me.EInternetConnection.Text = Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr("Enable", 1307), 1307), 1307), 1307), 1307), 1307), 1307), 1307)
        Me.EInternetConnection.Launcher = Nothing
        '
        'EBluetooth
        '
        Me.EBluetooth.Appearance.ForeColor = System.Drawing.Color.FromArgb(CType(CType(62, Byte), Integer), CType(CType(97, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.EBluetooth.Appearance.Options.UseForeColor = True
        Me.EBluetooth.Cursor = System.Windows.Forms.Cursors.Default
        Me.EBluetooth.Enabled = False
        Me.EBluetooth.Location = New System.Drawing.Point(316, 66)
        Me.EBluetooth.LookAndFeel.SkinName = "Office 2010 Blue"
        Me.EBluetooth.LookAndFeel.UseDefaultLookAndFeel = False
        Me.EBluetooth.Name = "EBluetooth"
        Me.EBluetooth.Size = New System.Drawing.Size(60, 25)
        Me.EBluetooth.TabIndex = 18
        Me.EBluetooth.Text = Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr("Enable", 1307), 1307), 1307), 1307), 1307), 1307), 1307), 1307)
        Me.EBluetooth.Launcher = Nothing
        '
        'EAdapter
        '
        Me.EAdapter.Appearance.ForeColor = System.Drawing.Color.FromArgb(CType(CType(62, Byte), Integer), CType(CType(97, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.EAdapter.Appearance.Options.UseForeColor = True
        Me.EAdapter.Cursor = System.Windows.Forms.Cursors.Default
        Me.EAdapter.Enabled = False
        Me.EAdapter.Location = New System.Drawing.Point(316, 104)
        Me.EAdapter.LookAndFeel.SkinName = "Seven Classic"
        Me.EAdapter.LookAndFeel.UseDefaultLookAndFeel = False
        Me.EAdapter.Name = "EAdapter"
        Me.EAdapter.Size = New System.Drawing.Size(60, 25)
        Me.EAdapter.TabIndex = 20
        Me.EAdapter.Text = Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr("Enable", 1307), 1307), 1307), 1307), 1307), 1307), 1307), 1307)
        Me.EAdapter.Launcher = Nothing
        '
        'ERouter
        '
        Me.ERouter.Appearance.ForeColor = System.Drawing.Color.FromArgb(CType(CType(62, Byte), Integer), CType(CType(97, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.ERouter.Appearance.Options.UseForeColor = True
        Me.ERouter.Cursor = System.Windows.Forms.Cursors.Default
        Me.ERouter.Enabled = False
        Me.ERouter.Location = New System.Drawing.Point(316, 140)
        Me.ERouter.LookAndFeel.SkinName = "Office 2010 Black"
        Me.ERouter.LookAndFeel.UseDefaultLookAndFeel = False
        Me.ERouter.Name = "ERouter"
        Me.ERouter.Size = New System.Drawing.Size(60, 25)
        Me.ERouter.TabIndex = 21
        Me.ERouter.Text = Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr("Enable", 1307), 1307), 1307), 1307), 1307), 1307), 1307), 1307)
        Me.ERouter.Launcher = Nothing
        '
        'EPrinter
        '
        Me.EPrinter.Appearance.ForeColor = System.Drawing.Color.FromArgb(CType(CType(62, Byte), Integer), CType(CType(97, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.EPrinter.Appearance.Options.UseForeColor = True
        Me.EPrinter.Cursor = System.Windows.Forms.Cursors.Default
        Me.EPrinter.Enabled = False
        Me.EPrinter.Location = New System.Drawing.Point(316, 176)
        Me.EPrinter.LookAndFeel.SkinName = "Highlight"
        Me.EPrinter.LookAndFeel.UseDefaultLookAndFeel = False
        Me.EPrinter.Name = "EPrinter"
        Me.EPrinter.Size = New System.Drawing.Size(60, 25)
        Me.EPrinter.TabIndex = 22
        Me.EPrinter.Text = Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr("Enable", 1307), 1307), 1307), 1307), 1307), 1307), 1307), 1307)
        Me.EPrinter.Launcher = Nothing
        '
        'EPicture
        '
        Me.EPicture.Appearance.ForeColor = System.Drawing.Color.FromArgb(CType(CType(62, Byte), Integer), CType(CType(97, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.EPicture.Appearance.Options.UseForeColor = True
        Me.EPicture.Cursor = System.Windows.Forms.Cursors.Default
        Me.EPicture.Enabled = False
        Me.EPicture.Location = New System.Drawing.Point(316, 212)
        Me.EPicture.LookAndFeel.SkinName = "Money Twins"
        Me.EPicture.LookAndFeel.UseDefaultLookAndFeel = False
        Me.EPicture.Name = "EPicture"
        Me.EPicture.Size = New System.Drawing.Size(60, 25)
        Me.EPicture.TabIndex = 23
        Me.EPicture.Text = Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr("Enable", 1307), 1307), 1307), 1307), 1307), 1307), 1307), 1307)
        Me.EPicture.Launcher = Nothing
        '
        'EItunes
        '
        Me.EItunes.Appearance.ForeColor = System.Drawing.Color.FromArgb(CType(CType(62, Byte), Integer), CType(CType(97, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.EItunes.Appearance.Options.UseForeColor = True
        Me.EItunes.Cursor = System.Windows.Forms.Cursors.Default
        Me.EItunes.Enabled = False
        Me.EItunes.Location = New System.Drawing.Point(316, 246)
        Me.EItunes.LookAndFeel.SkinName = "Office 2010 Blue"
        Me.EItunes.LookAndFeel.UseDefaultLookAndFeel = False
        Me.EItunes.Name = "EItunes"
        Me.EItunes.Size = New System.Drawing.Size(60, 25)
        Me.EItunes.TabIndex = 24
        Me.EItunes.Text = Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr("Enable", 1307), 1307), 1307), 1307), 1307), 1307), 1307), 1307)
        Me.EItunes.Launcher = Nothing
        '
        'InternetConnectionLabel
        '
        Me.InternetConnectionLabel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left)  _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.InternetConnectionLabel.AutoEllipsis = True
        Me.InternetConnectionLabel.BackColor = System.Drawing.Color.Transparent
        Me.InternetConnectionLabel.ForeColor = System.Drawing.Color.Navy
        Me.InternetConnectionLabel.Location = New System.Drawing.Point(382, 33)
        Me.InternetConnectionLabel.Name = "InternetConnectionLabel"
        Me.InternetConnectionLabel.Size = New System.Drawing.Size(469, 13)
        Me.InternetConnectionLabel.TabIndex = 26
        Me.InternetConnectionLabel.Text = "Used for the filtering of unused network adapters"
        '
        'BluetoothLabel
        '
        Me.BluetoothLabel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left)  _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BluetoothLabel.AutoEllipsis = True
        Me.BluetoothLabel.BackColor = System.Drawing.Color.Transparent
        Me.BluetoothLabel.ForeColor = System.Drawing.Color.Navy
        Me.BluetoothLabel.Location = New System.Drawing.Point(382, 69)
        Me.BluetoothLabel.Name = "BluetoothLabel"
        Me.BluetoothLabel.Size = New System.Drawing.Size(469, 13)
        Me.BluetoothLabel.TabIndex = 27
        Me.BluetoothLabel.Text = "Used for the filtering of Bluetooth devices"
        '
        'AdapterLabel
        '
        Me.AdapterLabel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left)  _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.AdapterLabel.AutoEllipsis = True
        Me.AdapterLabel.BackColor = System.Drawing.Color.Transparent
        Me.AdapterLabel.ForeColor = System.Drawing.Color.Navy
        Me.AdapterLabel.Location = New System.Drawing.Point(382, 105)
        Me.AdapterLabel.Name = "AdapterLabel"
        Me.AdapterLabel.Size = New System.Drawing.Size(471, 13)
        Me.AdapterLabel.TabIndex = 29
        Me.AdapterLabel.Text = "Used for the filtering of network adapters"
        '
        'RouterLabel
        '
        Me.RouterLabel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left)  _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RouterLabel.AutoEllipsis = True
        Me.RouterLabel.BackColor = System.Drawing.Color.Transparent
        Me.RouterLabel.ForeColor = System.Drawing.Color.Navy
        Me.RouterLabel.Location = New System.Drawing.Point(382, 141)
        Me.RouterLabel.Name = "RouterLabel"
        Me.RouterLabel.Size = New System.Drawing.Size(471, 13)
        Me.RouterLabel.TabIndex = 30
        Me.RouterLabel.Text = "Used for the filtering of Wi-Fi devices"
        '
        'PrinterLabel
        '
        Me.PrinterLabel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left)  _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PrinterLabel.AutoEllipsis = True
        Me.PrinterLabel.BackColor = System.Drawing.Color.Transparent
        Me.PrinterLabel.ForeColor = System.Drawing.Color.Navy
        Me.PrinterLabel.Location = New System.Drawing.Point(382, 177)
        Me.PrinterLabel.Name = "PrinterLabel"
        Me.PrinterLabel.Size = New System.Drawing.Size(469, 13)
        Me.PrinterLabel.TabIndex = 31
        Me.PrinterLabel.Text = "Used for the filtering of printers"
        '
        'PictureLabel
        '
        Me.PictureLabel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left)  _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureLabel.AutoEllipsis = True
        Me.PictureLabel.BackColor = System.Drawing.Color.Transparent
        Me.PictureLabel.ForeColor = System.Drawing.Color.Navy
        Me.PictureLabel.Location = New System.Drawing.Point(382, 213)
        Me.PictureLabel.Name = "PictureLabel"
        Me.PictureLabel.Size = New System.Drawing.Size(470, 13)
        Me.PictureLabel.TabIndex = 32
        Me.PictureLabel.Text = "Used for the filtering of media devices"
        '
        'ItunesLabel
        '
        Me.ItunesLabel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left)  _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ItunesLabel.AutoEllipsis = True
        Me.ItunesLabel.BackColor = System.Drawing.Color.Transparent
        Me.ItunesLabel.ForeColor = System.Drawing.Color.Navy
        Me.ItunesLabel.Location = New System.Drawing.Point(382, 249)
        Me.ItunesLabel.Name = "ItunesLabel"
        Me.ItunesLabel.Size = New System.Drawing.Size(469, 13)
        Me.ItunesLabel.TabIndex = 33
        Me.ItunesLabel.Text = "Used for the filtering of iTunes devices and applications"
        '
        'RDevicesStarter
        '
        Me.RDevicesStarter.Appearance.ForeColor = System.Drawing.Color.FromArgb(CType(CType(62, Byte), Integer), CType(CType(97, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.RDevicesStarter.Appearance.Options.UseForeColor = True
        Me.RDevicesStarter.Cursor = System.Windows.Forms.Cursors.Default
        Me.RDevicesStarter.Enabled = False
        Me.RDevicesStarter.Location = New System.Drawing.Point(250, 212)
        Me.RDevicesStarter.LookAndFeel.SkinName = "Money Twins"
        Me.RDevicesStarter.LookAndFeel.UseDefaultLookAndFeel = False
        Me.RDevicesStarter.Name = "RDevicesStarter"
        Me.RDevicesStarter.Size = New System.Drawing.Size(60, 25)
        Me.RDevicesStarter.TabIndex = 39
        Me.RDevicesStarter.Text = Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr("Disable", 1236), 1236), 1236), 1236), 1236), 1236), 1236), 1236)
        Me.RDevicesStarter.Launcher = Nothing
        '
        'RSystemConfiguration
        '
        Me.RSystemConfiguration.Appearance.ForeColor = System.Drawing.Color.FromArgb(CType(CType(62, Byte), Integer), CType(CType(97, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.RSystemConfiguration.Appearance.Options.UseForeColor = True
        Me.RSystemConfiguration.Cursor = System.Windows.Forms.Cursors.Default
        Me.RSystemConfiguration.Enabled = False
        Me.RSystemConfiguration.Location = New System.Drawing.Point(250, 176)
        Me.RSystemConfiguration.LookAndFeel.SkinName = "Money Twins"
        Me.RSystemConfiguration.LookAndFeel.UseDefaultLookAndFeel = False
        Me.RSystemConfiguration.Name = "RSystemConfiguration"
        Me.RSystemConfiguration.Size = New System.Drawing.Size(60, 25)
        Me.RSystemConfiguration.TabIndex = 38
        Me.RSystemConfiguration.Text = Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr("Object", 1236), 1236), 1236), 1236), 1236), 1236), 1236), 1236)
        Me.RSystemConfiguration.Launcher = Nothing
        '
        'RSystemTo
        '
        Me.RSystemTo.Appearance.ForeColor = System.Drawing.Color.FromArgb(CType(CType(62, Byte), Integer), CType(CType(97, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.RSystemTo.Appearance.Options.UseForeColor = True
        Me.RSystemTo.Cursor = System.Windows.Forms.Cursors.Default
        Me.RSystemTo.Enabled = False
        Me.RSystemTo.Location = New System.Drawing.Point(250, 140)
        Me.RSystemTo.LookAndFeel.SkinName = "Money Twins"
        Me.RSystemTo.LookAndFeel.UseDefaultLookAndFeel = False
        Me.RSystemTo.Name = "RSystemTo"
        Me.RSystemTo.Size = New System.Drawing.Size(60, 25)
        Me.RSystemTo.TabIndex = 37
        Me.RSystemTo.Text = Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr("From", 1236), 1236), 1236), 1236), 1236), 1236), 1236), 1236)
        Me.RSystemTo.Launcher = Nothing
        '
        'DDevicesStarter
        '
        Me.DDevicesStarter.Appearance.ForeColor = System.Drawing.Color.FromArgb(CType(CType(62, Byte), Integer), CType(CType(97, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.DDevicesStarter.Appearance.Options.UseForeColor = True
        Me.DDevicesStarter.Cursor = System.Windows.Forms.Cursors.Default
        Me.DDevicesStarter.Enabled = False
        Me.DDevicesStarter.Location = New System.Drawing.Point(250, 104)
        Me.DDevicesStarter.LookAndFeel.SkinName = "Office 2010 Black"
        Me.DDevicesStarter.LookAndFeel.UseDefaultLookAndFeel = False
        Me.DDevicesStarter.Name = "DDevicesStarter"
        Me.DDevicesStarter.Size = New System.Drawing.Size(60, 25)
        Me.DDevicesStarter.TabIndex = 36
        Me.DDevicesStarter.Text = Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr("Devices", 1236), 1236), 1236), 1236), 1236), 1236), 1236), 1236)
        Me.DDevicesStarter.Launcher = Nothing
        '
        'DGroups
        '
        Me.DGroups.Appearance.ForeColor = System.Drawing.Color.FromArgb(CType(CType(62, Byte), Integer), CType(CType(97, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.DGroups.Appearance.Options.UseForeColor = True
        Me.DGroups.Cursor = System.Windows.Forms.Cursors.Default
        Me.DGroups.Enabled = False
        Me.DGroups.Location = New System.Drawing.Point(250, 66)
        Me.DGroups.LookAndFeel.SkinName = "Highlight"
        Me.DGroups.LookAndFeel.UseDefaultLookAndFeel = False
        Me.DGroups.Name = "DGroups"
        Me.DGroups.Size = New System.Drawing.Size(60, 25)
        Me.DGroups.TabIndex = 35
        Me.DGroups.Text = Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr("Groups", 1236), 1236), 1236), 1236), 1236), 1236), 1236), 1236)
        Me.DGroups.Launcher = Nothing
        '
        'DService
        '
        Me.DService.Appearance.ForeColor = System.Drawing.Color.FromArgb(CType(CType(62, Byte), Integer), CType(CType(97, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.DService.Appearance.Options.UseForeColor = True
        Me.DService.Appearance.Options.UseTextOptions = True
        Me.DService.Cursor = System.Windows.Forms.Cursors.Default
        Me.DService.Enabled = False
        Me.DService.Location = New System.Drawing.Point(249, 33)
        Me.DService.LookAndFeel.SkinName = "Money Twins"
        Me.DService.LookAndFeel.UseDefaultLookAndFeel = False
        Me.DService.Name = "DService"
        Me.DService.Size = New System.Drawing.Size(60, 25)
        Me.DService.TabIndex = 34
        Me.DService.Text = Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr("Disable", 1236), 1236), 1236), 1236), 1236), 1236), 1236), 1236)
        Me.DService.Launcher = Nothing
        '
        'DUsers
        '
        Me.DUsers.Appearance.ForeColor = System.Drawing.Color.FromArgb(CType(CType(62, Byte), Integer), CType(CType(97, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.DUsers.Appearance.Options.UseForeColor = True
        Me.DUsers.Cursor = System.Windows.Forms.Cursors.Default
        Me.DUsers.Enabled = False
        Me.DUsers.Location = New System.Drawing.Point(250, 246)
        Me.DUsers.LookAndFeel.SkinName = "Office 2010 Black"
        Me.DUsers.LookAndFeel.UseDefaultLookAndFeel = False
        Me.DUsers.Name = "DUsers"
        Me.DUsers.Size = New System.Drawing.Size(60, 25)
        Me.DUsers.TabIndex = 40
        Me.DUsers.Text = Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr("Users", 1236), 1236), 1236), 1236), 1236), 1236), 1236), 1236)
        Me.DUsers.Launcher = Nothing
        '
        'bExportList
        '
        Me.bExportList.Location = New System.Drawing.Point(6, 30)
        Me.bExportList.LookAndFeel.SkinName = "Office 2010 Silver"
        Me.bExportList.LookAndFeel.UseDefaultLookAndFeel = False
        Me.bExportList.Name = "bExportList"
        Me.bExportList.Size = New System.Drawing.Size(157, 31)
        Me.bExportList.TabIndex = 42
        Me.bExportList.Text = Localizator.SG.Tr("Restore", 1297)
        '
        'bImportList
        '
        Me.bImportList.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bImportList.Location = New System.Drawing.Point(701, 30)
        Me.bImportList.LookAndFeel.SkinName = "Office 2010 Black"
        Me.bImportList.LookAndFeel.UseDefaultLookAndFeel = False
        Me.bImportList.Name = "bImportList"
        Me.bImportList.Size = New System.Drawing.Size(157, 31)
        Me.bImportList.TabIndex = 43
        Me.bImportList.Text = Localizator.SG.Tr("Import", 1299)
        '
        'ListView1
        '
        Me.ListView1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left)  _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListView1.BackColor = System.Drawing.SystemColors.Window
        Me.ListView1.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader10, Me.ColumnHeader11, Me.ColumnHeader12, Me.ColumnHeader2})
        Me.ListView1.FullRowSelect = True
        Me.ListView1.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.ListView1.SelectedBackColor = System.Drawing.SystemColors.Highlight
        Me.ListView1.SelectedTextColor = System.Drawing.SystemColors.HighlightText
        Me.ListView1.Items.AddRange(New System.Windows.Forms.ListViewItem() {ListViewItem13, ListViewItem14, ListViewItem15, ListViewItem16, ListViewItem17, ListViewItem18, ListViewItem19})
        Me.ListView1.Location = New System.Drawing.Point(6, 64)
        Me.ListView1.Name = "ListView1"
        Me.ListView1.SmallImageHeight = 25
        Me.ListView1.Size = New System.Drawing.Size(852, 218)
        Me.ListView1.TabIndex = 59
        Me.ListView1.InactiveBackColor = System.Drawing.SystemColors.Control
        Me.ListView1.UseCompatibleStateImageBehavior = False
        AddHandler Me.ListView1.Resize, AddressOf Me.ListView1_Resize
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = Localizator.SG.Tr("Category", 1355)
        Me.ColumnHeader1.Width = 187
        '
        'ColumnHeader10
        '
        Me.ColumnHeader10.Text = Localizator.SG.Tr("Description", 1356)
        Me.ColumnHeader10.Width = 445
        '
        'ColumnHeader11
        '
        Me.ColumnHeader11.Text = Localizator.SG.Tr("Use", 1357)
        '
        'ColumnHeader12
        '
        Me.ColumnHeader12.Text = Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr("Ïðåâðàòèòü", 1307), 1307), 1307), 1307), 1307), 1307), 1307), 1307)
        Me.ColumnHeader12.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader12.Width = 70
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = Localizator.SG.Tr("", 1308)
        Me.ColumnHeader2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader2.Width = 77
        '
        'RestorePointLabel
        '
        Me.RestorePointLabel.Location = New System.Drawing.Point(19, 296)
        Me.RestorePointLabel.Name = "RestorePointLabel"
        Me.RestorePointLabel.Size = New System.Drawing.Size(32, 13)
        Me.RestorePointLabel.TabIndex = 61
        Me.RestorePointLabel.Text = Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr("ÐÀÇÐÅØÈÒÜ", 1236), 1236), 1236), 1236), 1236), 1236), 1236), 1236)
        '
        'cRestorePoint
        '
        Me.cRestorePoint.Cursor = System.Windows.Forms.Cursors.Default
        Me.cRestorePoint.Location = New System.Drawing.Point(208, 30)
        Me.cRestorePoint.LookAndFeel.SkinName = "Money Twins"
        Me.cRestorePoint.LookAndFeel.UseDefaultLookAndFeel = False
        Me.cRestorePoint.Name = "cRestorePoint"
        Me.cRestorePoint.Size = New System.Drawing.Size(188, 31)
        Me.cRestorePoint.TabIndex = 62
        Me.cRestorePoint.Text = "SimpleButton0"
        Me.cRestorePoint.Launcher = Nothing
        AddHandler Me.cRestorePoint.Click, AddressOf Me.cRestorePoint_Click
        '
        'bRemoveAll
        '
        Me.bRemoveAll.Cursor = System.Windows.Forms.Cursors.Default
        Me.bRemoveAll.Location = New System.Drawing.Point(423, 30)
        Me.bRemoveAll.LookAndFeel.SkinName = "Office 2010 Blue"
        Me.bRemoveAll.LookAndFeel.UseDefaultLookAndFeel = False
        Me.bRemoveAll.Name = "bRemoveAll"
        Me.bRemoveAll.Size = New System.Drawing.Size(168, 31)
        Me.bRemoveAll.TabIndex = 63
        Me.bRemoveAll.Text = "SimpleButton8"
        Me.bRemoveAll.Launcher = Nothing
        '
        'ListView2
        '
        Me.ListView2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left)  _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListView2.BackColor = System.Drawing.SystemColors.Window
        Me.ListView2.CheckBoxes = True
        Me.ListView2.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader3, Me.ColumnHeader4, Me.ColumnHeader5, Me.ColumnHeader6})
        Me.ListView2.FullRowSelect = True
        Me.ListView2.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.ListView2.SelectedBackColor = System.Drawing.SystemColors.Highlight
        Me.ListView2.SelectedTextColor = System.Drawing.SystemColors.HighlightText
        Me.ListView2.Location = New System.Drawing.Point(6, 315)
        Me.ListView2.Name = "ListView2"
        Me.ListView2.Size = New System.Drawing.Size(852, 175)
        Me.ListView2.TabIndex = 64
        Me.ListView2.InactiveBackColor = System.Drawing.SystemColors.Control
        Me.ListView2.UseCompatibleStateImageBehavior = False
        AddHandler Me.ListView2.Resize, AddressOf Me.ListView2_Resize
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Ñ"
        Me.ColumnHeader3.Width = 24
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = Localizator.SG.Tr("Title", 1251)
        Me.ColumnHeader4.Width = 372
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Text = Localizator.SG.Tr("File", 1301)
        Me.ColumnHeader5.Width = 228
        '
        'ColumnHeader6
        '
        Me.ColumnHeader6.Text = Localizator.SG.Tr("Date", 1241)
        Me.ColumnHeader6.Width = 194
        '
        'bRemove
        '
        Me.bRemove.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bRemove.Cursor = System.Windows.Forms.Cursors.Default
        Me.bRemove.Location = New System.Drawing.Point(701, 283)
        Me.bRemove.LookAndFeel.SkinName = "Money Twins"
        Me.bRemove.LookAndFeel.UseDefaultLookAndFeel = False
        Me.bRemove.Name = "bRemove"
        Me.bRemove.Size = New System.Drawing.Size(157, 31)
        Me.bRemove.TabIndex = 65
        Me.bRemove.Text = Localizator.SG.Tr("Delete", 1309)
        Me.bRemove.Launcher = Nothing
        '
        'FilterDevices
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.c = Localizator.SG.Tr(Localizator.SG.Tr("Parameters tweaks", 1349), 1349)
        Me.Controls.Add(Me.bRemove)
        Me.Controls.Add(Me.ListView2)
        Me.Controls.Add(Me.bRemoveAll)
        Me.Controls.Add(Me.cRestorePoint)
        Me.Controls.Add(Me.RestorePointLabel)
        Me.Controls.Add(Me.ListView1)
        Me.Controls.Add(Me.bExportList)
        Me.Controls.Add(Me.ItunesLabel)
        Me.Controls.Add(Me.bImportList)
        Me.Controls.Add(Me.PictureLabel)
        Me.Controls.Add(Me.DUsers)
        Me.Controls.Add(Me.RDevicesStarter)
        Me.Controls.Add(Me.RSystemConfiguration)
        Me.Controls.Add(Me.RSystemTo)
        Me.Controls.Add(Me.DDevicesStarter)
        Me.Controls.Add(Me.DGroups)
        Me.Controls.Add(Me.DService)
        Me.Controls.Add(Me.PrinterLabel)
        Me.Controls.Add(Me.RouterLabel)
        Me.Controls.Add(Me.AdapterLabel)
        Me.Controls.Add(Me.BluetoothLabel)
        Me.Controls.Add(Me.InternetConnectionLabel)
        Me.Controls.Add(Me.RItunes)
        Me.Controls.Add(Me.EAdapter)
        Me.Controls.Add(Me.EItunes)
        Me.Controls.Add(Me.EPicture)
        Me.Controls.Add(Me.EPrinter)
        Me.Controls.Add(Me.ERouter)
        Me.Controls.Add(Me.RPicture)
        Me.Controls.Add(Me.EBluetooth)
        Me.Controls.Add(Me.EInternetConnection)
        Me.Controls.Add(Me.RPrinter)
        Me.Controls.Add(Me.RRouter)
        Me.Controls.Add(Me.RAdapters)
        Me.Controls.Add(Me.RBluetooth)
        Me.Controls.Add(Me.RInternetConnection)
        Me.Name = "FilterDevices"
        Me.Size = New System.Drawing.Size(863, 493)
        Me.Controls.SetChildIndex(Me.RInternetConnection, 0)
        Me.Controls.SetChildIndex(Me.RBluetooth, 0)
        Me.Controls.SetChildIndex(Me.RAdapters, 0)
        Me.Controls.SetChildIndex(Me.RRouter, 0)
        Me.Controls.SetChildIndex(Me.RPrinter, 0)
        Me.Controls.SetChildIndex(Me.EInternetConnection, 0)
        Me.Controls.SetChildIndex(Me.EBluetooth, 0)
        Me.Controls.SetChildIndex(Me.RPicture, 0)
        Me.Controls.SetChildIndex(Me.ERouter, 0)
        Me.Controls.SetChildIndex(Me.EPrinter, 0)
        Me.Controls.SetChildIndex(Me.EPicture, 0)
        Me.Controls.SetChildIndex(Me.EItunes, 0)
        Me.Controls.SetChildIndex(Me.EAdapter, 0)
        Me.Controls.SetChildIndex(Me.RItunes, 0)
        Me.Controls.SetChildIndex(Me.InternetConnectionLabel, 0)
        Me.Controls.SetChildIndex(Me.BluetoothLabel, 0)
        Me.Controls.SetChildIndex(Me.AdapterLabel, 0)
        Me.Controls.SetChildIndex(Me.RouterLabel, 0)
        Me.Controls.SetChildIndex(Me.PrinterLabel, 0)
        Me.Controls.SetChildIndex(Me.DService, 0)
        Me.Controls.SetChildIndex(Me.DGroups, 0)
        Me.Controls.SetChildIndex(Me.DDevicesStarter, 0)
        Me.Controls.SetChildIndex(Me.RSystemTo, 0)
        Me.Controls.SetChildIndex(Me.RSystemConfiguration, 0)
        Me.Controls.SetChildIndex(Me.RDevicesStarter, 0)
        Me.Controls.SetChildIndex(Me.DUsers, 0)
        Me.Controls.SetChildIndex(Me.PictureLabel, 0)
        Me.Controls.SetChildIndex(Me.bImportList, 0)
        Me.Controls.SetChildIndex(Me.ItunesLabel, 0)
        Me.Controls.SetChildIndex(Me.bExportList, 0)
        Me.Controls.SetChildIndex(Me._headerLabel, 0)
        Me.Controls.SetChildIndex(Me.ListView1, 0)
        Me.Controls.SetChildIndex(Me.RestorePointLabel, 0)
        Me.Controls.SetChildIndex(Me.cRestorePoint, 0)
        Me.Controls.SetChildIndex(Me.bRemoveAll, 0)
        Me.Controls.SetChildIndex(Me.ListView2, 0)
        Me.Controls.SetChildIndex(Me.bRemove, 0)
        CType(Me.RInternetConnection.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RBluetooth.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RAdapters.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RRouter.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RPrinter.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RPicture.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RItunes.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Private RInternetConnection As BooleanTweakCheckBox
    Private RBluetooth As BooleanTweakCheckBox
    Private RAdapters As BooleanTweakCheckBox
    Private RRouter As BooleanTweakCheckBox
    Private RPrinter As BooleanTweakCheckBox
    Private RPicture As BooleanTweakCheckBox
    Private RItunes As BooleanTweakCheckBox
    Private EInternetConnection As ProgramsLauncherButton
    Private EBluetooth As ProgramsLauncherButton
    Private EAdapter As ProgramsLauncherButton
    Private ERouter As ProgramsLauncherButton
    Private EPrinter As ProgramsLauncherButton
    Private EPicture As ProgramsLauncherButton
    Private EItunes As ProgramsLauncherButton
    Private InternetConnectionLabel As System.Windows.Forms.Label
    Private BluetoothLabel As System.Windows.Forms.Label
    Private AdapterLabel As System.Windows.Forms.Label
    Private RouterLabel As System.Windows.Forms.Label
    Private PrinterLabel As System.Windows.Forms.Label
    Private PictureLabel As System.Windows.Forms.Label
    Private ItunesLabel As System.Windows.Forms.Label
    Private RDevicesStarter As ProgramsLauncherButton
    Private RSystemConfiguration As ProgramsLauncherButton
    Private RSystemTo As ProgramsLauncherButton
    Private DDevicesStarter As ProgramsLauncherButton
    Private DGroups As ProgramsLauncherButton
    Private DService As ProgramsLauncherButton
    Private DUsers As ProgramsLauncherButton
    Private bExportList As DevExpress.XtraEditors.SimpleButton
    Private bImportList As DevExpress.XtraEditors.SimpleButton
    Private ListView1 As DockedListView
    Private ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Private ColumnHeader10 As System.Windows.Forms.ColumnHeader
    Private ColumnHeader11 As System.Windows.Forms.ColumnHeader
    Private ColumnHeader12 As System.Windows.Forms.ColumnHeader
    Private ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Private RestorePointLabel As DevExpress.XtraEditors.LabelControl
    Private cRestorePoint As ProgramsLauncherButton
    Private bRemoveAll As ProgramsLauncherButton
    Private ListView2 As DockedListView
    Private ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Private ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Private ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Private ColumnHeader6 As System.Windows.Forms.ColumnHeader
    Private bRemove As ProgramsLauncherButton

End Class
