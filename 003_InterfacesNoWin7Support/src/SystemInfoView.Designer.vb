Partial Class SystemInfoView
    Inherits CollapsiblePanel

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.pnlMain = New System.Windows.Forms.Panel()
        Me.grpSystem = New DevExpress.XtraEditors.GroupControl()
        Me.tblSystem = New System.Windows.Forms.TableLayoutPanel()
        Me.txtBuildTypeName = New DevExpress.XtraEditors.TextEdit()
        Me.txtServicePack = New DevExpress.XtraEditors.TextEdit()
        Me.txtCreationClass = New DevExpress.XtraEditors.TextEdit()
        Me.lblCreationClass = New System.Windows.Forms.Label()
        Me.lblTotalMemory = New System.Windows.Forms.Label()
        Me.txtTotalMemory = New DevExpress.XtraEditors.TextEdit()
        Me.lblBuildNumber = New System.Windows.Forms.Label()
        Me.txtBuildNumber = New DevExpress.XtraEditors.TextEdit()
        Me.lblBuild = New System.Windows.Forms.Label()
        Me.txtBuild = New DevExpress.XtraEditors.TextEdit()
        Me.txtClassName = New DevExpress.XtraEditors.TextEdit()
        Me.txtCaption = New DevExpress.XtraEditors.TextEdit()
        Me.lblCacheSize = New System.Windows.Forms.Label()
        Me.lblTimeZone = New System.Windows.Forms.Label()
        Me.lblCaption = New System.Windows.Forms.Label()
        Me.lblClassName = New System.Windows.Forms.Label()
        Me.txtCacheSize = New DevExpress.XtraEditors.TextEdit()
        Me.txtTimeZone = New DevExpress.XtraEditors.TextEdit()
        Me.lblCodeSet = New System.Windows.Forms.Label()
        Me.txtCodeSet = New DevExpress.XtraEditors.TextEdit()
        Me.lblBuildType = New System.Windows.Forms.Label()
        Me.txtBuildType = New DevExpress.XtraEditors.TextEdit()
        Me.lblServicePack = New System.Windows.Forms.Label()
        Me.lblBuildTypeName = New System.Windows.Forms.Label()
        Me.grpMemory = New DevExpress.XtraEditors.GroupControl()
        Me.tblMemory = New System.Windows.Forms.TableLayoutPanel()
        Me.lblErrorCorrection = New System.Windows.Forms.Label()
        Me.txtErrorCorrection = New DevExpress.XtraEditors.TextEdit()
        Me.lblDeviceCount = New System.Windows.Forms.Label()
        Me.txtDeviceCount = New DevExpress.XtraEditors.TextEdit()
        Me.lblErrorCorrectionType = New System.Windows.Forms.Label()
        Me.txtErrorCorrectionType = New DevExpress.XtraEditors.TextEdit()
        Me.txtInstalledDevices = New DevExpress.XtraEditors.TextEdit()
        Me.txtErrorCorrectionMode = New DevExpress.XtraEditors.TextEdit()
        Me.lblMemorySlots = New System.Windows.Forms.Label()
        Me.lblMaxCapacity = New System.Windows.Forms.Label()
        Me.lblErrorCorrectionMode = New System.Windows.Forms.Label()
        Me.lblInstalledDevices = New System.Windows.Forms.Label()
        Me.txtMemorySlots = New DevExpress.XtraEditors.TextEdit()
        Me.txtMaxCapacity = New DevExpress.XtraEditors.TextEdit()
        Me.lblCapacityLimit = New System.Windows.Forms.Label()
        Me.txtCapacityLimit = New DevExpress.XtraEditors.TextEdit()
        Me.lblEccStatus = New System.Windows.Forms.Label()
        Me.txtEccStatus = New DevExpress.XtraEditors.TextEdit()
        Me.grpBoard = New DevExpress.XtraEditors.GroupControl()
        Me.tblBoard = New System.Windows.Forms.TableLayoutPanel()
        Me.txtVendor = New DevExpress.XtraEditors.TextEdit()
        Me.lblManufacturer = New System.Windows.Forms.Label()
        Me.txtBiosRevision = New DevExpress.XtraEditors.TextEdit()
        Me.lblVendor = New System.Windows.Forms.Label()
        Me.txtReleaseDate = New DevExpress.XtraEditors.TextEdit()
        Me.txtManufacturer = New DevExpress.XtraEditors.TextEdit()
        Me.lblVersion = New System.Windows.Forms.Label()
        Me.lblBiosRevision = New System.Windows.Forms.Label()
        Me.txtVersion = New DevExpress.XtraEditors.TextEdit()
        Me.txtBiosVersion = New DevExpress.XtraEditors.TextEdit()
        Me.lblReleaseDate = New System.Windows.Forms.Label()
        Me.lblRevision = New System.Windows.Forms.Label()
        Me.lblBiosVersion = New System.Windows.Forms.Label()
        Me.txtRevision = New DevExpress.XtraEditors.TextEdit()
        Me.txtSmbiosVersion = New DevExpress.XtraEditors.TextEdit()
        Me.txtName = New DevExpress.XtraEditors.TextEdit()
        Me.lblModel = New System.Windows.Forms.Label()
        Me.lblBoardVersion = New System.Windows.Forms.Label()
        Me.lblSerialNumber = New System.Windows.Forms.Label()
        Me.lblName = New System.Windows.Forms.Label()
        Me.lblSmbiosVersion = New System.Windows.Forms.Label()
        Me.txtModel = New DevExpress.XtraEditors.TextEdit()
        Me.txtBoardVersion = New DevExpress.XtraEditors.TextEdit()
        Me.txtSerialNumber = New DevExpress.XtraEditors.TextEdit()
        Me.dockManagerMain = New DevExpress.XtraBars.Docking.DockManager(Me.components)
        Me.dockController = New DevExpress.XtraBars.BarAndDockingController(Me.components)
        Me.pnlMain.SuspendLayout()
        CType(Me.grpSystem, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpSystem.SuspendLayout()
        Me.tblSystem.SuspendLayout()
        CType(Me.txtBuildTypeName.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtServicePack.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCreationClass.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTotalMemory.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtBuildNumber.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtBuild.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtClassName.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCaption.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCacheSize.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTimeZone.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCodeSet.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtBuildType.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grpMemory, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpMemory.SuspendLayout()
        Me.tblMemory.SuspendLayout()
        CType(Me.txtErrorCorrection.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDeviceCount.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtErrorCorrectionType.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtInstalledDevices.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtErrorCorrectionMode.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMemorySlots.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMaxCapacity.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCapacityLimit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtEccStatus.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grpBoard, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpBoard.SuspendLayout()
        Me.tblBoard.SuspendLayout()
        CType(Me.txtVendor.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtBiosRevision.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtReleaseDate.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtManufacturer.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtVersion.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtBiosVersion.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRevision.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSmbiosVersion.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtName.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtModel.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtBoardVersion.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSerialNumber.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dockManagerMain, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dockController, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        Me._headerLabel.Location = New System.Drawing.Point(0, 0)
        Me._headerLabel.Size = New System.Drawing.Size(888, 18)
        Me.pnlMain.Controls.Add(Me.grpSystem)
        Me.pnlMain.Controls.Add(Me.grpMemory)
        Me.pnlMain.Controls.Add(Me.grpBoard)
        Me.pnlMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlMain.Location = New System.Drawing.Point(0, 0)
        Me.pnlMain.Name = ""
        Me.pnlMain.Size = New System.Drawing.Size(888, 408)
        Me.pnlMain.TabIndex = 5
        Me.grpSystem.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.grpSystem.Appearance.BackColor = System.Drawing.Color.FromArgb(223, 240, 248)
        Me.grpSystem.Appearance.Options.UseBackColor = True
        Me.grpSystem.Controls.Add(Me.tblSystem)
        Me.grpSystem.Location = New System.Drawing.Point(3, 268)
        Me.grpSystem.LookAndFeel.SkinName = ""
        Me.grpSystem.LookAndFeel.UseDefaultLookAndFeel = False
        Me.grpSystem.Name = ""
        Me.grpSystem.Size = New System.Drawing.Size(882, 137)
        Me.grpSystem.TabIndex = 1
        Me.grpSystem.Text = ""
        Me.tblSystem.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.tblSystem.ColumnCount = 6
        Me.tblSystem.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.tblSystem.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.tblSystem.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.tblSystem.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.tblSystem.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.tblSystem.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.tblSystem.Controls.Add(Me.txtBuildTypeName, 5, 3)
        Me.tblSystem.Controls.Add(Me.txtServicePack, 3, 3)
        Me.tblSystem.Controls.Add(Me.txtCreationClass, 1, 3)
        Me.tblSystem.Controls.Add(Me.lblCreationClass, 0, 3)
        Me.tblSystem.Controls.Add(Me.lblTotalMemory, 0, 0)
        Me.tblSystem.Controls.Add(Me.txtTotalMemory, 1, 0)
        Me.tblSystem.Controls.Add(Me.lblBuildNumber, 2, 0)
        Me.tblSystem.Controls.Add(Me.txtBuildNumber, 3, 0)
        Me.tblSystem.Controls.Add(Me.lblBuild, 4, 0)
        Me.tblSystem.Controls.Add(Me.txtBuild, 5, 0)
        Me.tblSystem.Controls.Add(Me.txtClassName, 3, 2)
        Me.tblSystem.Controls.Add(Me.txtCaption, 3, 1)
        Me.tblSystem.Controls.Add(Me.lblCacheSize, 0, 1)
        Me.tblSystem.Controls.Add(Me.lblTimeZone, 0, 2)
        Me.tblSystem.Controls.Add(Me.lblCaption, 2, 1)
        Me.tblSystem.Controls.Add(Me.lblClassName, 2, 2)
        Me.tblSystem.Controls.Add(Me.txtCacheSize, 1, 1)
        Me.tblSystem.Controls.Add(Me.txtTimeZone, 1, 2)
        Me.tblSystem.Controls.Add(Me.lblCodeSet, 4, 2)
        Me.tblSystem.Controls.Add(Me.txtCodeSet, 5, 2)
        Me.tblSystem.Controls.Add(Me.lblBuildType, 4, 1)
        Me.tblSystem.Controls.Add(Me.txtBuildType, 5, 1)
        Me.tblSystem.Controls.Add(Me.lblServicePack, 2, 3)
        Me.tblSystem.Controls.Add(Me.lblBuildTypeName, 4, 3)
        Me.tblSystem.Location = New System.Drawing.Point(3, 23)
        Me.tblSystem.Name = ""
        Me.tblSystem.RowCount = 4
        Me.tblSystem.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tblSystem.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tblSystem.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tblSystem.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tblSystem.Size = New System.Drawing.Size(874, 109)
        Me.tblSystem.TabIndex = 2
        Me.txtBuildTypeName.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtBuildTypeName.Location = New System.Drawing.Point(728, 84)
        Me.txtBuildTypeName.Name = ""
        Me.txtBuildTypeName.Properties.Appearance.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.txtBuildTypeName.Properties.Appearance.Options.UseBackColor = True
        Me.txtBuildTypeName.Properties.ReadOnly = True
        Me.txtBuildTypeName.Size = New System.Drawing.Size(143, 20)
        Me.txtBuildTypeName.TabIndex = 25
        Me.txtServicePack.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtServicePack.Location = New System.Drawing.Point(438, 84)
        Me.txtServicePack.Name = ""
        Me.txtServicePack.Properties.Appearance.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.txtServicePack.Properties.Appearance.Options.UseBackColor = True
        Me.txtServicePack.Properties.ReadOnly = True
        Me.txtServicePack.Size = New System.Drawing.Size(139, 20)
        Me.txtServicePack.TabIndex = 24
        Me.txtCreationClass.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtCreationClass.Location = New System.Drawing.Point(148, 84)
        Me.txtCreationClass.Name = ""
        Me.txtCreationClass.Properties.Appearance.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.txtCreationClass.Properties.Appearance.Options.UseBackColor = True
        Me.txtCreationClass.Properties.ReadOnly = True
        Me.txtCreationClass.Size = New System.Drawing.Size(139, 20)
        Me.txtCreationClass.TabIndex = 23
        Me.lblCreationClass.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.lblCreationClass.Location = New System.Drawing.Point(3, 81)
        Me.lblCreationClass.Name = ""
        Me.lblCreationClass.Size = New System.Drawing.Size(139, 23)
        Me.lblCreationClass.TabIndex = 6
        Me.lblCreationClass.Text = ""
        Me.lblCreationClass.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblTotalMemory.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.lblTotalMemory.Location = New System.Drawing.Point(3, 0)
        Me.lblTotalMemory.Name = ""
        Me.lblTotalMemory.Size = New System.Drawing.Size(139, 23)
        Me.lblTotalMemory.TabIndex = 0
        Me.lblTotalMemory.Text = ""
        Me.lblTotalMemory.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.txtTotalMemory.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtTotalMemory.Location = New System.Drawing.Point(148, 3)
        Me.txtTotalMemory.Name = ""
        Me.txtTotalMemory.Properties.Appearance.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.txtTotalMemory.Properties.Appearance.Options.UseBackColor = True
        Me.txtTotalMemory.Properties.ReadOnly = True
        Me.txtTotalMemory.Size = New System.Drawing.Size(139, 20)
        Me.txtTotalMemory.TabIndex = 2
        Me.lblBuildNumber.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.lblBuildNumber.Location = New System.Drawing.Point(293, 0)
        Me.lblBuildNumber.Name = ""
        Me.lblBuildNumber.Size = New System.Drawing.Size(139, 23)
        Me.lblBuildNumber.TabIndex = 9
        Me.lblBuildNumber.Text = ""
        Me.lblBuildNumber.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.txtBuildNumber.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtBuildNumber.Location = New System.Drawing.Point(438, 3)
        Me.txtBuildNumber.Name = ""
        Me.txtBuildNumber.Properties.Appearance.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.txtBuildNumber.Properties.Appearance.Options.UseBackColor = True
        Me.txtBuildNumber.Properties.ReadOnly = True
        Me.txtBuildNumber.Size = New System.Drawing.Size(139, 20)
        Me.txtBuildNumber.TabIndex = 10
        Me.lblBuild.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.lblBuild.Location = New System.Drawing.Point(583, 0)
        Me.lblBuild.Name = ""
        Me.lblBuild.Size = New System.Drawing.Size(139, 23)
        Me.lblBuild.TabIndex = 17
        Me.lblBuild.Text = ""
        Me.lblBuild.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.txtBuild.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtBuild.Location = New System.Drawing.Point(728, 3)
        Me.txtBuild.Name = ""
        Me.txtBuild.Properties.Appearance.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.txtBuild.Properties.Appearance.Options.UseBackColor = True
        Me.txtBuild.Properties.ReadOnly = True
        Me.txtBuild.Size = New System.Drawing.Size(143, 20)
        Me.txtBuild.TabIndex = 18
        Me.txtClassName.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtClassName.Location = New System.Drawing.Point(438, 57)
        Me.txtClassName.Name = ""
        Me.txtClassName.Properties.Appearance.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.txtClassName.Properties.Appearance.Options.UseBackColor = True
        Me.txtClassName.Properties.ReadOnly = True
        Me.txtClassName.Size = New System.Drawing.Size(139, 20)
        Me.txtClassName.TabIndex = 12
        Me.txtCaption.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtCaption.Location = New System.Drawing.Point(438, 30)
        Me.txtCaption.Name = ""
        Me.txtCaption.Properties.Appearance.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.txtCaption.Properties.Appearance.Options.UseBackColor = True
        Me.txtCaption.Properties.ReadOnly = True
        Me.txtCaption.Size = New System.Drawing.Size(139, 20)
        Me.txtCaption.TabIndex = 14
        Me.lblCacheSize.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.lblCacheSize.Location = New System.Drawing.Point(3, 27)
        Me.lblCacheSize.Name = ""
        Me.lblCacheSize.Size = New System.Drawing.Size(139, 23)
        Me.lblCacheSize.TabIndex = 3
        Me.lblCacheSize.Text = ""
        Me.lblCacheSize.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblTimeZone.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.lblTimeZone.Location = New System.Drawing.Point(3, 54)
        Me.lblTimeZone.Name = ""
        Me.lblTimeZone.Size = New System.Drawing.Size(139, 23)
        Me.lblTimeZone.TabIndex = 5
        Me.lblTimeZone.Text = ""
        Me.lblTimeZone.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblCaption.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.lblCaption.Location = New System.Drawing.Point(293, 27)
        Me.lblCaption.Name = ""
        Me.lblCaption.Size = New System.Drawing.Size(139, 23)
        Me.lblCaption.TabIndex = 13
        Me.lblCaption.Text = ""
        Me.lblCaption.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblClassName.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.lblClassName.Location = New System.Drawing.Point(293, 54)
        Me.lblClassName.Name = ""
        Me.lblClassName.Size = New System.Drawing.Size(139, 23)
        Me.lblClassName.TabIndex = 11
        Me.lblClassName.Text = ""
        Me.lblClassName.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.txtCacheSize.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtCacheSize.Location = New System.Drawing.Point(148, 30)
        Me.txtCacheSize.Name = ""
        Me.txtCacheSize.Properties.Appearance.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.txtCacheSize.Properties.Appearance.Options.UseBackColor = True
        Me.txtCacheSize.Properties.ReadOnly = True
        Me.txtCacheSize.Size = New System.Drawing.Size(139, 20)
        Me.txtCacheSize.TabIndex = 4
        Me.txtTimeZone.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtTimeZone.Location = New System.Drawing.Point(148, 57)
        Me.txtTimeZone.Name = ""
        Me.txtTimeZone.Properties.Appearance.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.txtTimeZone.Properties.Appearance.Options.UseBackColor = True
        Me.txtTimeZone.Properties.ReadOnly = True
        Me.txtTimeZone.Size = New System.Drawing.Size(139, 20)
        Me.txtTimeZone.TabIndex = 6
        Me.lblCodeSet.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.lblCodeSet.Location = New System.Drawing.Point(583, 54)
        Me.lblCodeSet.Name = ""
        Me.lblCodeSet.Size = New System.Drawing.Size(139, 23)
        Me.lblCodeSet.TabIndex = 19
        Me.lblCodeSet.Text = ""
        Me.lblCodeSet.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.txtCodeSet.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtCodeSet.Location = New System.Drawing.Point(728, 57)
        Me.txtCodeSet.Name = ""
        Me.txtCodeSet.Properties.Appearance.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.txtCodeSet.Properties.Appearance.Options.UseBackColor = True
        Me.txtCodeSet.Properties.ReadOnly = True
        Me.txtCodeSet.Size = New System.Drawing.Size(143, 20)
        Me.txtCodeSet.TabIndex = 20
        Me.lblBuildType.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.lblBuildType.Location = New System.Drawing.Point(583, 27)
        Me.lblBuildType.Name = ""
        Me.lblBuildType.Size = New System.Drawing.Size(139, 23)
        Me.lblBuildType.TabIndex = 7
        Me.lblBuildType.Text = ""
        Me.lblBuildType.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.txtBuildType.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtBuildType.Location = New System.Drawing.Point(728, 30)
        Me.txtBuildType.Name = ""
        Me.txtBuildType.Properties.Appearance.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.txtBuildType.Properties.Appearance.Options.UseBackColor = True
        Me.txtBuildType.Properties.ReadOnly = True
        Me.txtBuildType.Size = New System.Drawing.Size(143, 20)
        Me.txtBuildType.TabIndex = 8
        Me.lblServicePack.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.lblServicePack.Location = New System.Drawing.Point(293, 81)
        Me.lblServicePack.Name = ""
        Me.lblServicePack.Size = New System.Drawing.Size(139, 23)
        Me.lblServicePack.TabIndex = 21
        Me.lblServicePack.Text = ""
        Me.lblServicePack.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblBuildTypeName.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.lblBuildTypeName.Location = New System.Drawing.Point(583, 81)
        Me.lblBuildTypeName.Name = ""
        Me.lblBuildTypeName.Size = New System.Drawing.Size(139, 23)
        Me.lblBuildTypeName.TabIndex = 22
        Me.lblBuildTypeName.Text = ""
        Me.lblBuildTypeName.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.grpMemory.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.grpMemory.Appearance.BackColor = System.Drawing.Color.FromArgb(223, 240, 248)
        Me.grpMemory.Appearance.Options.UseBackColor = True
        Me.grpMemory.Controls.Add(Me.tblMemory)
        Me.grpMemory.Location = New System.Drawing.Point(3, 157)
        Me.grpMemory.LookAndFeel.SkinName = ""
        Me.grpMemory.LookAndFeel.UseDefaultLookAndFeel = False
        Me.grpMemory.Name = ""
        Me.grpMemory.Size = New System.Drawing.Size(882, 108)
        Me.grpMemory.TabIndex = 3
        Me.grpMemory.Text = ""
        Me.tblMemory.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.tblMemory.ColumnCount = 6
        Me.tblMemory.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.tblMemory.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.tblMemory.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.tblMemory.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.tblMemory.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.tblMemory.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.tblMemory.Controls.Add(Me.lblErrorCorrection, 0, 0)
        Me.tblMemory.Controls.Add(Me.txtErrorCorrection, 1, 0)
        Me.tblMemory.Controls.Add(Me.lblDeviceCount, 2, 0)
        Me.tblMemory.Controls.Add(Me.txtDeviceCount, 3, 0)
        Me.tblMemory.Controls.Add(Me.lblErrorCorrectionType, 4, 0)
        Me.tblMemory.Controls.Add(Me.txtErrorCorrectionType, 5, 0)
        Me.tblMemory.Controls.Add(Me.txtInstalledDevices, 3, 2)
        Me.tblMemory.Controls.Add(Me.txtErrorCorrectionMode, 3, 1)
        Me.tblMemory.Controls.Add(Me.lblMemorySlots, 0, 1)
        Me.tblMemory.Controls.Add(Me.lblMaxCapacity, 0, 2)
        Me.tblMemory.Controls.Add(Me.lblErrorCorrectionMode, 2, 1)
        Me.tblMemory.Controls.Add(Me.lblInstalledDevices, 2, 2)
        Me.tblMemory.Controls.Add(Me.txtMemorySlots, 1, 1)
        Me.tblMemory.Controls.Add(Me.txtMaxCapacity, 1, 2)
        Me.tblMemory.Controls.Add(Me.lblCapacityLimit, 4, 2)
        Me.tblMemory.Controls.Add(Me.txtCapacityLimit, 5, 2)
        Me.tblMemory.Controls.Add(Me.lblEccStatus, 4, 1)
        Me.tblMemory.Controls.Add(Me.txtEccStatus, 5, 1)
        Me.tblMemory.Location = New System.Drawing.Point(3, 24)
        Me.tblMemory.Name = ""
        Me.tblMemory.RowCount = 3
        Me.tblMemory.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tblMemory.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tblMemory.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tblMemory.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tblMemory.Size = New System.Drawing.Size(874, 81)
        Me.tblMemory.TabIndex = 2
        Me.lblErrorCorrection.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.lblErrorCorrection.Location = New System.Drawing.Point(3, 0)
        Me.lblErrorCorrection.Name = ""
        Me.lblErrorCorrection.Size = New System.Drawing.Size(139, 23)
        Me.lblErrorCorrection.TabIndex = 0
        Me.lblErrorCorrection.Text = ""
        Me.lblErrorCorrection.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.txtErrorCorrection.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtErrorCorrection.Location = New System.Drawing.Point(148, 3)
        Me.txtErrorCorrection.Name = ""
        Me.txtErrorCorrection.Properties.Appearance.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.txtErrorCorrection.Properties.Appearance.Options.UseBackColor = True
        Me.txtErrorCorrection.Properties.ReadOnly = True
        Me.txtErrorCorrection.Size = New System.Drawing.Size(139, 20)
        Me.txtErrorCorrection.TabIndex = 2
        Me.lblDeviceCount.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.lblDeviceCount.Location = New System.Drawing.Point(293, 0)
        Me.lblDeviceCount.Name = ""
        Me.lblDeviceCount.Size = New System.Drawing.Size(139, 23)
        Me.lblDeviceCount.TabIndex = 9
        Me.lblDeviceCount.Text = ""
        Me.lblDeviceCount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.txtDeviceCount.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtDeviceCount.Location = New System.Drawing.Point(438, 3)
        Me.txtDeviceCount.Name = ""
        Me.txtDeviceCount.Properties.Appearance.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.txtDeviceCount.Properties.Appearance.Options.UseBackColor = True
        Me.txtDeviceCount.Properties.ReadOnly = True
        Me.txtDeviceCount.Size = New System.Drawing.Size(139, 20)
        Me.txtDeviceCount.TabIndex = 10
        Me.lblErrorCorrectionType.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.lblErrorCorrectionType.Location = New System.Drawing.Point(583, 0)
        Me.lblErrorCorrectionType.Name = ""
        Me.lblErrorCorrectionType.Size = New System.Drawing.Size(139, 23)
        Me.lblErrorCorrectionType.TabIndex = 17
        Me.lblErrorCorrectionType.Text = ""
        Me.lblErrorCorrectionType.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.txtErrorCorrectionType.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtErrorCorrectionType.Location = New System.Drawing.Point(728, 3)
        Me.txtErrorCorrectionType.Name = ""
        Me.txtErrorCorrectionType.Properties.Appearance.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.txtErrorCorrectionType.Properties.Appearance.Options.UseBackColor = True
        Me.txtErrorCorrectionType.Properties.ReadOnly = True
        Me.txtErrorCorrectionType.Size = New System.Drawing.Size(143, 20)
        Me.txtErrorCorrectionType.TabIndex = 18
        Me.txtInstalledDevices.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtInstalledDevices.Location = New System.Drawing.Point(438, 57)
        Me.txtInstalledDevices.Name = ""
        Me.txtInstalledDevices.Properties.Appearance.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.txtInstalledDevices.Properties.Appearance.Options.UseBackColor = True
        Me.txtInstalledDevices.Properties.ReadOnly = True
        Me.txtInstalledDevices.Size = New System.Drawing.Size(139, 20)
        Me.txtInstalledDevices.TabIndex = 12
        Me.txtErrorCorrectionMode.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtErrorCorrectionMode.Location = New System.Drawing.Point(438, 30)
        Me.txtErrorCorrectionMode.Name = ""
        Me.txtErrorCorrectionMode.Properties.Appearance.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.txtErrorCorrectionMode.Properties.Appearance.Options.UseBackColor = True
        Me.txtErrorCorrectionMode.Properties.ReadOnly = True
        Me.txtErrorCorrectionMode.Size = New System.Drawing.Size(139, 20)
        Me.txtErrorCorrectionMode.TabIndex = 14
        Me.lblMemorySlots.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.lblMemorySlots.Location = New System.Drawing.Point(3, 27)
        Me.lblMemorySlots.Name = ""
        Me.lblMemorySlots.Size = New System.Drawing.Size(139, 23)
        Me.lblMemorySlots.TabIndex = 3
        Me.lblMemorySlots.Text = ""
        Me.lblMemorySlots.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblMaxCapacity.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.lblMaxCapacity.Location = New System.Drawing.Point(3, 54)
        Me.lblMaxCapacity.Name = ""
        Me.lblMaxCapacity.Size = New System.Drawing.Size(139, 23)
        Me.lblMaxCapacity.TabIndex = 5
        Me.lblMaxCapacity.Text = ""
        Me.lblMaxCapacity.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblErrorCorrectionMode.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.lblErrorCorrectionMode.Location = New System.Drawing.Point(293, 27)
        Me.lblErrorCorrectionMode.Name = ""
        Me.lblErrorCorrectionMode.Size = New System.Drawing.Size(139, 23)
        Me.lblErrorCorrectionMode.TabIndex = 13
        Me.lblErrorCorrectionMode.Text = ""
        Me.lblErrorCorrectionMode.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblInstalledDevices.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.lblInstalledDevices.Location = New System.Drawing.Point(293, 54)
        Me.lblInstalledDevices.Name = ""
        Me.lblInstalledDevices.Size = New System.Drawing.Size(139, 23)
        Me.lblInstalledDevices.TabIndex = 11
        Me.lblInstalledDevices.Text = ""
        Me.lblInstalledDevices.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.txtMemorySlots.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtMemorySlots.Location = New System.Drawing.Point(148, 30)
        Me.txtMemorySlots.Name = ""
        Me.txtMemorySlots.Properties.Appearance.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.txtMemorySlots.Properties.Appearance.Options.UseBackColor = True
        Me.txtMemorySlots.Properties.ReadOnly = True
        Me.txtMemorySlots.Size = New System.Drawing.Size(139, 20)
        Me.txtMemorySlots.TabIndex = 4
        Me.txtMaxCapacity.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtMaxCapacity.Location = New System.Drawing.Point(148, 57)
        Me.txtMaxCapacity.Name = ""
        Me.txtMaxCapacity.Properties.Appearance.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.txtMaxCapacity.Properties.Appearance.Options.UseBackColor = True
        Me.txtMaxCapacity.Properties.ReadOnly = True
        Me.txtMaxCapacity.Size = New System.Drawing.Size(139, 20)
        Me.txtMaxCapacity.TabIndex = 6
        Me.lblCapacityLimit.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.lblCapacityLimit.Location = New System.Drawing.Point(583, 54)
        Me.lblCapacityLimit.Name = ""
        Me.lblCapacityLimit.Size = New System.Drawing.Size(139, 23)
        Me.lblCapacityLimit.TabIndex = 19
        Me.lblCapacityLimit.Text = ""
        Me.lblCapacityLimit.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.txtCapacityLimit.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtCapacityLimit.Location = New System.Drawing.Point(728, 57)
        Me.txtCapacityLimit.Name = ""
        Me.txtCapacityLimit.Properties.Appearance.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.txtCapacityLimit.Properties.Appearance.Options.UseBackColor = True
        Me.txtCapacityLimit.Properties.ReadOnly = True
        Me.txtCapacityLimit.Size = New System.Drawing.Size(143, 20)
        Me.txtCapacityLimit.TabIndex = 20
        Me.lblEccStatus.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.lblEccStatus.Location = New System.Drawing.Point(583, 27)
        Me.lblEccStatus.Name = ""
        Me.lblEccStatus.Size = New System.Drawing.Size(139, 23)
        Me.lblEccStatus.TabIndex = 7
        Me.lblEccStatus.Text = ""
        Me.lblEccStatus.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.txtEccStatus.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtEccStatus.Location = New System.Drawing.Point(728, 30)
        Me.txtEccStatus.Name = ""
        Me.txtEccStatus.Properties.Appearance.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.txtEccStatus.Properties.Appearance.Options.UseBackColor = True
        Me.txtEccStatus.Properties.ReadOnly = True
        Me.txtEccStatus.Size = New System.Drawing.Size(143, 20)
        Me.txtEccStatus.TabIndex = 8
        Me.grpBoard.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.grpBoard.Appearance.BackColor = System.Drawing.Color.FromArgb(223, 240, 248)
        Me.grpBoard.Appearance.Options.UseBackColor = True
        Me.grpBoard.Controls.Add(Me.tblBoard)
        Me.grpBoard.Location = New System.Drawing.Point(3, 20)
        Me.grpBoard.LookAndFeel.SkinName = ""
        Me.grpBoard.LookAndFeel.UseDefaultLookAndFeel = False
        Me.grpBoard.Name = ""
        Me.grpBoard.Size = New System.Drawing.Size(882, 135)
        Me.grpBoard.TabIndex = 0
        Me.grpBoard.Text = ""
        Me.tblBoard.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.tblBoard.ColumnCount = 6
        Me.tblBoard.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.tblBoard.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.tblBoard.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.tblBoard.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.tblBoard.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.tblBoard.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.tblBoard.Controls.Add(Me.txtVendor, 5, 3)
        Me.tblBoard.Controls.Add(Me.lblManufacturer, 0, 0)
        Me.tblBoard.Controls.Add(Me.txtBiosRevision, 5, 2)
        Me.tblBoard.Controls.Add(Me.lblVendor, 4, 3)
        Me.tblBoard.Controls.Add(Me.txtReleaseDate, 5, 1)
        Me.tblBoard.Controls.Add(Me.txtManufacturer, 1, 0)
        Me.tblBoard.Controls.Add(Me.lblVersion, 2, 0)
        Me.tblBoard.Controls.Add(Me.lblBiosRevision, 4, 2)
        Me.tblBoard.Controls.Add(Me.txtVersion, 3, 0)
        Me.tblBoard.Controls.Add(Me.txtBiosVersion, 3, 3)
        Me.tblBoard.Controls.Add(Me.lblReleaseDate, 4, 1)
        Me.tblBoard.Controls.Add(Me.lblRevision, 4, 0)
        Me.tblBoard.Controls.Add(Me.lblBiosVersion, 2, 3)
        Me.tblBoard.Controls.Add(Me.txtRevision, 5, 0)
        Me.tblBoard.Controls.Add(Me.txtSmbiosVersion, 3, 2)
        Me.tblBoard.Controls.Add(Me.txtName, 3, 1)
        Me.tblBoard.Controls.Add(Me.lblModel, 0, 1)
        Me.tblBoard.Controls.Add(Me.lblBoardVersion, 0, 2)
        Me.tblBoard.Controls.Add(Me.lblSerialNumber, 0, 3)
        Me.tblBoard.Controls.Add(Me.lblName, 2, 1)
        Me.tblBoard.Controls.Add(Me.lblSmbiosVersion, 2, 2)
        Me.tblBoard.Controls.Add(Me.txtModel, 1, 1)
        Me.tblBoard.Controls.Add(Me.txtBoardVersion, 1, 2)
        Me.tblBoard.Controls.Add(Me.txtSerialNumber, 1, 3)
        Me.tblBoard.Location = New System.Drawing.Point(3, 24)
        Me.tblBoard.Name = ""
        Me.tblBoard.RowCount = 4
        Me.tblBoard.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tblBoard.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tblBoard.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tblBoard.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tblBoard.Size = New System.Drawing.Size(874, 109)
        Me.tblBoard.TabIndex = 2
        Me.txtVendor.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtVendor.Location = New System.Drawing.Point(728, 84)
        Me.txtVendor.Name = ""
        Me.txtVendor.Properties.Appearance.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.txtVendor.Properties.Appearance.Options.UseBackColor = True
        Me.txtVendor.Properties.ReadOnly = True
        Me.txtVendor.Size = New System.Drawing.Size(143, 20)
        Me.txtVendor.TabIndex = 24
        Me.lblManufacturer.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.lblManufacturer.Location = New System.Drawing.Point(3, 0)
        Me.lblManufacturer.Name = ""
        Me.lblManufacturer.Size = New System.Drawing.Size(139, 23)
        Me.lblManufacturer.TabIndex = 0
        Me.lblManufacturer.Text = ""
        Me.lblManufacturer.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.txtBiosRevision.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtBiosRevision.Location = New System.Drawing.Point(728, 57)
        Me.txtBiosRevision.Name = ""
        Me.txtBiosRevision.Properties.Appearance.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.txtBiosRevision.Properties.Appearance.Options.UseBackColor = True
        Me.txtBiosRevision.Properties.ReadOnly = True
        Me.txtBiosRevision.Size = New System.Drawing.Size(143, 20)
        Me.txtBiosRevision.TabIndex = 22
        Me.lblVendor.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.lblVendor.Location = New System.Drawing.Point(583, 81)
        Me.lblVendor.Name = ""
        Me.lblVendor.Size = New System.Drawing.Size(139, 23)
        Me.lblVendor.TabIndex = 23
        Me.lblVendor.Text = ""
        Me.lblVendor.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.txtReleaseDate.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtReleaseDate.Location = New System.Drawing.Point(728, 30)
        Me.txtReleaseDate.Name = ""
        Me.txtReleaseDate.Properties.Appearance.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.txtReleaseDate.Properties.Appearance.Options.UseBackColor = True
        Me.txtReleaseDate.Properties.ReadOnly = True
        Me.txtReleaseDate.Size = New System.Drawing.Size(143, 20)
        Me.txtReleaseDate.TabIndex = 16
        Me.txtManufacturer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtManufacturer.Location = New System.Drawing.Point(148, 3)
        Me.txtManufacturer.Name = ""
        Me.txtManufacturer.Properties.Appearance.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.txtManufacturer.Properties.Appearance.Options.UseBackColor = True
        Me.txtManufacturer.Properties.ReadOnly = True
        Me.txtManufacturer.Size = New System.Drawing.Size(139, 20)
        Me.txtManufacturer.TabIndex = 0
        Me.lblVersion.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.lblVersion.Location = New System.Drawing.Point(293, 0)
        Me.lblVersion.Name = ""
        Me.lblVersion.Size = New System.Drawing.Size(139, 23)
        Me.lblVersion.TabIndex = 9
        Me.lblVersion.Text = ""
        Me.lblVersion.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblBiosRevision.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.lblBiosRevision.Location = New System.Drawing.Point(583, 54)
        Me.lblBiosRevision.Name = ""
        Me.lblBiosRevision.Size = New System.Drawing.Size(139, 23)
        Me.lblBiosRevision.TabIndex = 21
        Me.lblBiosRevision.Text = ""
        Me.lblBiosRevision.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.txtVersion.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtVersion.Location = New System.Drawing.Point(438, 3)
        Me.txtVersion.Name = ""
        Me.txtVersion.Properties.Appearance.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.txtVersion.Properties.Appearance.Options.UseBackColor = True
        Me.txtVersion.Properties.ReadOnly = True
        Me.txtVersion.Size = New System.Drawing.Size(139, 20)
        Me.txtVersion.TabIndex = 10
        Me.txtBiosVersion.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtBiosVersion.Location = New System.Drawing.Point(438, 84)
        Me.txtBiosVersion.Name = ""
        Me.txtBiosVersion.Properties.Appearance.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.txtBiosVersion.Properties.Appearance.Options.UseBackColor = True
        Me.txtBiosVersion.Properties.ReadOnly = True
        Me.txtBiosVersion.Size = New System.Drawing.Size(139, 20)
        Me.txtBiosVersion.TabIndex = 20
        Me.lblReleaseDate.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.lblReleaseDate.Location = New System.Drawing.Point(583, 27)
        Me.lblReleaseDate.Name = ""
        Me.lblReleaseDate.Size = New System.Drawing.Size(139, 23)
        Me.lblReleaseDate.TabIndex = 15
        Me.lblReleaseDate.Text = ""
        Me.lblReleaseDate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblRevision.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.lblRevision.Location = New System.Drawing.Point(583, 0)
        Me.lblRevision.Name = ""
        Me.lblRevision.Size = New System.Drawing.Size(139, 23)
        Me.lblRevision.TabIndex = 17
        Me.lblRevision.Text = ""
        Me.lblRevision.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblBiosVersion.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.lblBiosVersion.Location = New System.Drawing.Point(293, 81)
        Me.lblBiosVersion.Name = ""
        Me.lblBiosVersion.Size = New System.Drawing.Size(139, 23)
        Me.lblBiosVersion.TabIndex = 19
        Me.lblBiosVersion.Text = ""
        Me.lblBiosVersion.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.txtRevision.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtRevision.Location = New System.Drawing.Point(728, 3)
        Me.txtRevision.Name = ""
        Me.txtRevision.Properties.Appearance.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.txtRevision.Properties.Appearance.Options.UseBackColor = True
        Me.txtRevision.Properties.ReadOnly = True
        Me.txtRevision.Size = New System.Drawing.Size(143, 20)
        Me.txtRevision.TabIndex = 18
        Me.txtSmbiosVersion.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtSmbiosVersion.Location = New System.Drawing.Point(438, 57)
        Me.txtSmbiosVersion.Name = ""
        Me.txtSmbiosVersion.Properties.Appearance.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.txtSmbiosVersion.Properties.Appearance.Options.UseBackColor = True
        Me.txtSmbiosVersion.Properties.ReadOnly = True
        Me.txtSmbiosVersion.Size = New System.Drawing.Size(139, 20)
        Me.txtSmbiosVersion.TabIndex = 12
        Me.txtName.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtName.Location = New System.Drawing.Point(438, 30)
        Me.txtName.Name = ""
        Me.txtName.Properties.Appearance.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.txtName.Properties.Appearance.Options.UseBackColor = True
        Me.txtName.Properties.ReadOnly = True
        Me.txtName.Size = New System.Drawing.Size(139, 20)
        Me.txtName.TabIndex = 14
        Me.lblModel.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.lblModel.Location = New System.Drawing.Point(3, 27)
        Me.lblModel.Name = ""
        Me.lblModel.Size = New System.Drawing.Size(139, 23)
        Me.lblModel.TabIndex = 3
        Me.lblModel.Text = ""
        Me.lblModel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblBoardVersion.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.lblBoardVersion.Location = New System.Drawing.Point(3, 54)
        Me.lblBoardVersion.Name = ""
        Me.lblBoardVersion.Size = New System.Drawing.Size(139, 23)
        Me.lblBoardVersion.TabIndex = 5
        Me.lblBoardVersion.Text = ""
        Me.lblBoardVersion.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblSerialNumber.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.lblSerialNumber.Location = New System.Drawing.Point(3, 81)
        Me.lblSerialNumber.Name = ""
        Me.lblSerialNumber.Size = New System.Drawing.Size(139, 23)
        Me.lblSerialNumber.TabIndex = 7
        Me.lblSerialNumber.Text = ""
        Me.lblSerialNumber.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblName.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.lblName.Location = New System.Drawing.Point(293, 27)
        Me.lblName.Name = ""
        Me.lblName.Size = New System.Drawing.Size(139, 23)
        Me.lblName.TabIndex = 13
        Me.lblName.Text = ""
        Me.lblName.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblSmbiosVersion.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.lblSmbiosVersion.Location = New System.Drawing.Point(293, 54)
        Me.lblSmbiosVersion.Name = ""
        Me.lblSmbiosVersion.Size = New System.Drawing.Size(139, 23)
        Me.lblSmbiosVersion.TabIndex = 11
        Me.lblSmbiosVersion.Text = ""
        Me.lblSmbiosVersion.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.txtModel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtModel.Location = New System.Drawing.Point(148, 30)
        Me.txtModel.Name = ""
        Me.txtModel.Properties.Appearance.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.txtModel.Properties.Appearance.Options.UseBackColor = True
        Me.txtModel.Properties.ReadOnly = True
        Me.txtModel.Size = New System.Drawing.Size(139, 20)
        Me.txtModel.TabIndex = 4
        Me.txtBoardVersion.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtBoardVersion.Location = New System.Drawing.Point(148, 57)
        Me.txtBoardVersion.Name = ""
        Me.txtBoardVersion.Properties.Appearance.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.txtBoardVersion.Properties.Appearance.Options.UseBackColor = True
        Me.txtBoardVersion.Properties.ReadOnly = True
        Me.txtBoardVersion.Size = New System.Drawing.Size(139, 20)
        Me.txtBoardVersion.TabIndex = 6
        Me.txtSerialNumber.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtSerialNumber.Location = New System.Drawing.Point(148, 84)
        Me.txtSerialNumber.Name = ""
        Me.txtSerialNumber.Properties.Appearance.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.txtSerialNumber.Properties.Appearance.Options.UseBackColor = True
        Me.txtSerialNumber.Properties.ReadOnly = True
        Me.txtSerialNumber.Size = New System.Drawing.Size(139, 20)
        Me.txtSerialNumber.TabIndex = 8
        Me.dockManagerMain.Controller = Me.dockController
        Me.dockManagerMain.Form = Me
        Me.dockManagerMain.TopZIndexControls.AddRange(New String() {"", "", "", ""})
        Me.dockController.LookAndFeel.SkinName = ""
        Me.dockController.LookAndFeel.UseDefaultLookAndFeel = False
        Me.dockController.PropertiesBar.AllowLinkLighting = False
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.pnlMain)
        Me.Name = ""
        Me.Size = New System.Drawing.Size(888, 408)
        Me.Controls.SetChildIndex(Me.pnlMain, 0)
        Me.Controls.SetChildIndex(Me._headerLabel, 0)
        Me.pnlMain.ResumeLayout(False)
        CType(Me.grpSystem, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpSystem.ResumeLayout(False)
        Me.tblSystem.ResumeLayout(False)
        CType(Me.txtBuildTypeName.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtServicePack.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCreationClass.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTotalMemory.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtBuildNumber.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtBuild.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtClassName.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCaption.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCacheSize.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTimeZone.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCodeSet.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtBuildType.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grpMemory, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpMemory.ResumeLayout(False)
        Me.tblMemory.ResumeLayout(False)
        CType(Me.txtErrorCorrection.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDeviceCount.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtErrorCorrectionType.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtInstalledDevices.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtErrorCorrectionMode.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMemorySlots.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMaxCapacity.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCapacityLimit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtEccStatus.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grpBoard, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpBoard.ResumeLayout(False)
        Me.tblBoard.ResumeLayout(False)
        CType(Me.txtVendor.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtBiosRevision.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtReleaseDate.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtManufacturer.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtVersion.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtBiosVersion.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRevision.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSmbiosVersion.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtName.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtModel.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtBoardVersion.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSerialNumber.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dockManagerMain, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dockController, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
    End Sub

    Private pnlMain As System.Windows.Forms.Panel
    Private grpBoard As DevExpress.XtraEditors.GroupControl
    Private lblManufacturer As System.Windows.Forms.Label
    Private txtManufacturer As DevExpress.XtraEditors.TextEdit
    Private txtModel As DevExpress.XtraEditors.TextEdit
    Private lblModel As System.Windows.Forms.Label
    Private txtSerialNumber As DevExpress.XtraEditors.TextEdit
    Private lblSerialNumber As System.Windows.Forms.Label
    Private txtBoardVersion As DevExpress.XtraEditors.TextEdit
    Private lblBoardVersion As System.Windows.Forms.Label
    Private txtReleaseDate As DevExpress.XtraEditors.TextEdit
    Private lblReleaseDate As System.Windows.Forms.Label
    Private txtName As DevExpress.XtraEditors.TextEdit
    Private lblName As System.Windows.Forms.Label
    Private txtSmbiosVersion As DevExpress.XtraEditors.TextEdit
    Private lblSmbiosVersion As System.Windows.Forms.Label
    Private txtVersion As DevExpress.XtraEditors.TextEdit
    Private lblVersion As System.Windows.Forms.Label
    Private txtVendor As DevExpress.XtraEditors.TextEdit
    Private lblVendor As System.Windows.Forms.Label
    Private txtBiosRevision As DevExpress.XtraEditors.TextEdit
    Private lblBiosRevision As System.Windows.Forms.Label
    Private txtBiosVersion As DevExpress.XtraEditors.TextEdit
    Private lblBiosVersion As System.Windows.Forms.Label
    Private txtRevision As DevExpress.XtraEditors.TextEdit
    Private lblRevision As System.Windows.Forms.Label
    Private tblBoard As System.Windows.Forms.TableLayoutPanel
    Private grpMemory As DevExpress.XtraEditors.GroupControl
    Private tblMemory As System.Windows.Forms.TableLayoutPanel
    Private lblErrorCorrection As System.Windows.Forms.Label
    Private txtErrorCorrection As DevExpress.XtraEditors.TextEdit
    Private lblDeviceCount As System.Windows.Forms.Label
    Private txtDeviceCount As DevExpress.XtraEditors.TextEdit
    Private txtCapacityLimit As DevExpress.XtraEditors.TextEdit
    Private lblErrorCorrectionType As System.Windows.Forms.Label
    Private lblCapacityLimit As System.Windows.Forms.Label
    Private txtErrorCorrectionType As DevExpress.XtraEditors.TextEdit
    Private txtInstalledDevices As DevExpress.XtraEditors.TextEdit
    Private txtErrorCorrectionMode As DevExpress.XtraEditors.TextEdit
    Private lblMemorySlots As System.Windows.Forms.Label
    Private lblMaxCapacity As System.Windows.Forms.Label
    Private lblEccStatus As System.Windows.Forms.Label
    Private lblErrorCorrectionMode As System.Windows.Forms.Label
    Private lblInstalledDevices As System.Windows.Forms.Label
    Private txtMemorySlots As DevExpress.XtraEditors.TextEdit
    Private txtMaxCapacity As DevExpress.XtraEditors.TextEdit
    Private txtEccStatus As DevExpress.XtraEditors.TextEdit
    Private grpSystem As DevExpress.XtraEditors.GroupControl
    Private tblSystem As System.Windows.Forms.TableLayoutPanel
    Private lblTotalMemory As System.Windows.Forms.Label
    Private txtTotalMemory As DevExpress.XtraEditors.TextEdit
    Private lblBuildNumber As System.Windows.Forms.Label
    Private txtBuildNumber As DevExpress.XtraEditors.TextEdit
    Private lblBuild As System.Windows.Forms.Label
    Private txtBuild As DevExpress.XtraEditors.TextEdit
    Private txtClassName As DevExpress.XtraEditors.TextEdit
    Private txtCaption As DevExpress.XtraEditors.TextEdit
    Private lblCacheSize As System.Windows.Forms.Label
    Private lblTimeZone As System.Windows.Forms.Label
    Private lblCaption As System.Windows.Forms.Label
    Private lblClassName As System.Windows.Forms.Label
    Private txtCacheSize As DevExpress.XtraEditors.TextEdit
    Private txtTimeZone As DevExpress.XtraEditors.TextEdit
    Private lblCodeSet As System.Windows.Forms.Label
    Private txtCodeSet As DevExpress.XtraEditors.TextEdit
    Private lblBuildType As System.Windows.Forms.Label
    Private txtBuildType As DevExpress.XtraEditors.TextEdit
    Private txtBuildTypeName As DevExpress.XtraEditors.TextEdit
    Private txtServicePack As DevExpress.XtraEditors.TextEdit
    Private txtCreationClass As DevExpress.XtraEditors.TextEdit
    Private lblCreationClass As System.Windows.Forms.Label
    Private lblServicePack As System.Windows.Forms.Label
    Private lblBuildTypeName As System.Windows.Forms.Label
    Private dockManagerMain As DevExpress.XtraBars.Docking.DockManager
    Private dockController As DevExpress.XtraBars.BarAndDockingController
End Class
