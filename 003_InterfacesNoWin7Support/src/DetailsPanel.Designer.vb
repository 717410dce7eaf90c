Partial Class DetailsPanel
	''' <summary> 
	''' Required designer variable.
	''' </summary>
	Private components As System.ComponentModel.IContainer = Nothing

	''' <summary> 
	''' Clean up any resources being used.
	''' </summary>
	''' <param name="disposing">true if managed resources should be disposed; otherwise, false.</param>
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing AndAlso (components IsNot Nothing) Then
			components.Dispose()
		End If
		MyBase.Dispose(disposing)
	End Sub

	#Region "Component Designer generated code"

	''' <summary> 
	''' Required method for Designer support - do not modify 
	''' the contents of this method with the code editor.
	''' </summary>
    Private Sub InitializeComponent()
        Me.tbField = New DevExpress.XtraEditors.TextEdit
        Me.lbHealth = New DevExpress.XtraEditors.LabelControl
        Me.lbTemperature = New DevExpress.XtraEditors.LabelControl
        Me.lbFirmware = New DevExpress.XtraEditors.LabelControl
        Me.lbSerial = New DevExpress.XtraEditors.LabelControl
        Me.lbModel = New DevExpress.XtraEditors.LabelControl
        Me.lbManufacturer = New DevExpress.XtraEditors.LabelControl
        Me.lbPowerOnHours = New DevExpress.XtraEditors.LabelControl
        Me.lbPowerCycleCount = New DevExpress.XtraEditors.LabelControl
        Me.lbReadTotal = New DevExpress.XtraEditors.LabelControl
        Me.lbWriteTotal = New DevExpress.XtraEditors.LabelControl
        Me.lbReadRate = New DevExpress.XtraEditors.LabelControl
        Me.lbWriteRate = New DevExpress.XtraEditors.LabelControl
        Me.lbStatus = New DevExpress.XtraEditors.LabelControl
        Me.tbHealth = New DevExpress.XtraEditors.TextEdit
        Me.tbTemperature = New DevExpress.XtraEditors.TextEdit
        Me.tbFirmware = New DevExpress.XtraEditors.TextEdit
        Me.tbSerial = New DevExpress.XtraEditors.TextEdit
        Me.tbModel = New DevExpress.XtraEditors.TextEdit
        Me.tbManufacturer = New DevExpress.XtraEditors.TextEdit
        Me.tbPowerOnHours = New DevExpress.XtraEditors.TextEdit
        Me.tbPowerCycleCount = New DevExpress.XtraEditors.TextEdit
        Me.tbReadTotal = New DevExpress.XtraEditors.TextEdit
        Me.tbWriteTotal = New DevExpress.XtraEditors.TextEdit
        Me.tbReadRate = New DevExpress.XtraEditors.TextEdit
        Me.tbWriteRate = New DevExpress.XtraEditors.TextEdit
        Me.gcInformation = New DevExpress.XtraEditors.GroupControl
        Me.pbHealthStatus = New System.Windows.Forms.PictureBox
        Me.tbAlignment = New DevExpress.XtraEditors.TextEdit
        Me.tbSubsystem = New DevExpress.XtraEditors.TextEdit
        Me.lbSubsystem = New DevExpress.XtraEditors.LabelControl
        Me.lbAlignment = New DevExpress.XtraEditors.LabelControl
        Me.tbCapacity = New DevExpress.XtraEditors.TextEdit
        Me.tbInterface = New DevExpress.XtraEditors.TextEdit
        Me.lbCapacity = New DevExpress.XtraEditors.LabelControl
        Me.lbInterface = New DevExpress.XtraEditors.LabelControl
        Me.gcPartitions = New DevExpress.XtraEditors.GroupControl
        Me.lbPresure = New DevExpress.XtraEditors.LabelControl
        Me.lbReadTime = New DevExpress.XtraEditors.LabelControl
        Me.lbWriteTime = New DevExpress.XtraEditors.LabelControl
        Me.lbPartition2 = New DevExpress.XtraEditors.LabelControl
        Me.lbPartition1 = New DevExpress.XtraEditors.LabelControl
        Me.lbPartition0 = New DevExpress.XtraEditors.LabelControl
        Me.tbPresure = New DevExpress.XtraEditors.TextEdit
        Me.tbTrimEx5 = New DevExpress.XtraEditors.TextEdit
        Me.tbTrimEx4 = New DevExpress.XtraEditors.TextEdit
        Me.tbTrimEx3 = New DevExpress.XtraEditors.TextEdit
        Me.tbTrimEx2 = New DevExpress.XtraEditors.TextEdit
        Me.tbTrimTime5 = New DevExpress.XtraEditors.TextEdit
        Me.tbTrimTime4 = New DevExpress.XtraEditors.TextEdit
        Me.tbTrimTime3 = New DevExpress.XtraEditors.TextEdit
        Me.tbTrimTime2 = New DevExpress.XtraEditors.TextEdit
        Me.tbTrimTime1 = New DevExpress.XtraEditors.TextEdit
        Me.tbTrimEx1 = New DevExpress.XtraEditors.TextEdit
        Me.lbTrimEx = New DevExpress.XtraEditors.LabelControl
        Me.lbTrimTime = New DevExpress.XtraEditors.LabelControl
        Me.tbTrimEx0 = New DevExpress.XtraEditors.TextEdit
        Me.gcStatistics = New DevExpress.XtraEditors.GroupControl
        Me.lbCellSize = New DevExpress.XtraEditors.LabelControl
        Me.tbCellSize = New DevExpress.XtraEditors.TextEdit
        Me.tbLastWritingSize = New DevExpress.XtraEditors.TextEdit
        Me.tbSpaceFree = New DevExpress.XtraEditors.TextEdit
        Me.tbLastAction1Size = New DevExpress.XtraEditors.TextEdit
        Me.lbFileFragments = New DevExpress.XtraEditors.LabelControl
        Me.lbActions = New DevExpress.XtraEditors.LabelControl
        Me.tbActionReading = New DevExpress.XtraEditors.TextEdit
        Me.tbLastReadingCount = New DevExpress.XtraEditors.TextEdit
        Me.lbLastReading = New DevExpress.XtraEditors.LabelControl
        Me.tbLastReadingType = New DevExpress.XtraEditors.TextEdit
        Me.tbActionWriting = New DevExpress.XtraEditors.TextEdit
        Me.tbLastWritingCount = New DevExpress.XtraEditors.TextEdit
        Me.lbLastWriting = New DevExpress.XtraEditors.LabelControl
        Me.tbLastWritingType = New DevExpress.XtraEditors.TextEdit
        Me.tbLastAction2Date = New DevExpress.XtraEditors.TextEdit
        Me.tbActionHardwareCleanup = New DevExpress.XtraEditors.TextEdit
        Me.lbLastAction2 = New DevExpress.XtraEditors.LabelControl
        Me.tbLastAction2Type = New DevExpress.XtraEditors.TextEdit
        Me.tbLastAction1Date = New DevExpress.XtraEditors.TextEdit
        Me.tbLastAction1Count = New DevExpress.XtraEditors.TextEdit
        Me.lbLastAction1 = New DevExpress.XtraEditors.LabelControl
        Me.tbLastAction1Type = New DevExpress.XtraEditors.TextEdit
        Me.clHardwareAction = New ValueChartControl
        DirectCast(Me.tbField.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(Me.tbHealth.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(Me.tbTemperature.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(Me.tbFirmware.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(Me.tbSerial.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(Me.tbModel.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(Me.tbManufacturer.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(Me.tbPowerOnHours.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(Me.tbPowerCycleCount.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(Me.tbReadTotal.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(Me.tbWriteTotal.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(Me.tbReadRate.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(Me.tbWriteRate.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(Me.gcInformation, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gcInformation.SuspendLayout()
        DirectCast(Me.pbHealthStatus, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(Me.tbAlignment.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(Me.tbSubsystem.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(Me.tbCapacity.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(Me.tbInterface.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(Me.gcPartitions, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gcPartitions.SuspendLayout()
        DirectCast(Me.tbPresure.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(Me.tbTrimEx5.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(Me.tbTrimEx4.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(Me.tbTrimEx3.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(Me.tbTrimEx2.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(Me.tbTrimTime5.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(Me.tbTrimTime4.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(Me.tbTrimTime3.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(Me.tbTrimTime2.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(Me.tbTrimTime1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(Me.tbTrimEx1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(Me.tbTrimEx0.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(Me.gcStatistics, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gcStatistics.SuspendLayout()
        DirectCast(Me.tbCellSize.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(Me.tbLastWritingSize.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(Me.tbSpaceFree.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(Me.tbLastAction1Size.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(Me.tbActionReading.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(Me.tbLastReadingCount.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(Me.tbLastReadingType.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(Me.tbActionWriting.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(Me.tbLastWritingCount.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(Me.tbLastWritingType.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(Me.tbLastAction2Date.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(Me.tbActionHardwareCleanup.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(Me.tbLastAction2Type.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(Me.tbLastAction1Date.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(Me.tbLastAction1Count.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(Me.tbLastAction1Type.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        '_headerLabel
        '
        Me._headerLabel.Location = New System.Drawing.Point(0, 0)
        Me._headerLabel.Size = New System.Drawing.Size(914, 18)
        Me._headerLabel.Text = ""
        '
        'tbField
        '
        Me.tbField.Location = New System.Drawing.Point(80, 29)
        Me.tbField.Name = "tbField"
        Me.tbField.Properties.Appearance.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.tbField.Properties.Appearance.Options.UseBackColor = True
        Me.tbField.Properties.Appearance.Options.UseTextOptions = True
        Me.tbField.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.tbField.Properties.ReadOnly = True
        Me.tbField.Size = New System.Drawing.Size(304, 20)
        Me.tbField.TabIndex = 6
        '
        'lbHealth
        '
        Me.lbHealth.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.lbHealth.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.lbHealth.Location = New System.Drawing.Point(3, 32)
        Me.lbHealth.Name = "lbHealth"
        Me.lbHealth.Size = New System.Drawing.Size(74, 13)
        Me.lbHealth.TabIndex = 7
        Me.lbHealth.Text = "Health:"
        '
        'lbTemperature
        '
        Me.lbTemperature.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.lbTemperature.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.lbTemperature.Location = New System.Drawing.Point(3, 58)
        Me.lbTemperature.Name = "lbTemperature"
        Me.lbTemperature.Size = New System.Drawing.Size(74, 13)
        Me.lbTemperature.TabIndex = 8
        Me.lbTemperature.Text = "Temperature:"
        '
        'lbFirmware
        '
        Me.lbFirmware.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.lbFirmware.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.lbFirmware.Location = New System.Drawing.Point(3, 84)
        Me.lbFirmware.Name = "lbFirmware"
        Me.lbFirmware.Size = New System.Drawing.Size(74, 13)
        Me.lbFirmware.TabIndex = 9
        Me.lbFirmware.Text = "Firmware:"
        '
        'lbSerial
        '
        Me.lbSerial.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.lbSerial.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.lbSerial.Location = New System.Drawing.Point(3, 110)
        Me.lbSerial.Name = "lbSerial"
        Me.lbSerial.Size = New System.Drawing.Size(74, 13)
        Me.lbSerial.TabIndex = 10
        Me.lbSerial.Text = "Serial:"
        '
        'lbModel
        '
        Me.lbModel.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.lbModel.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.lbModel.Location = New System.Drawing.Point(240, 110)
        Me.lbModel.Name = "lbModel"
        Me.lbModel.Size = New System.Drawing.Size(86, 13)
        Me.lbModel.TabIndex = 11
        Me.lbModel.Text = "Model:"
        '
        'lbManufacturer
        '
        Me.lbManufacturer.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.lbManufacturer.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.lbManufacturer.Location = New System.Drawing.Point(3, 136)
        Me.lbManufacturer.Name = "lbManufacturer"
        Me.lbManufacturer.Size = New System.Drawing.Size(74, 17)
        Me.lbManufacturer.TabIndex = 12
        Me.lbManufacturer.Text = "Manufacturer:"
        '
        'lbPowerOnHours
        '
        Me.lbPowerOnHours.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.lbPowerOnHours.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.lbPowerOnHours.Location = New System.Drawing.Point(3, 162)
        Me.lbPowerOnHours.Name = "lbPowerOnHours"
        Me.lbPowerOnHours.Size = New System.Drawing.Size(74, 13)
        Me.lbPowerOnHours.TabIndex = 13
        Me.lbPowerOnHours.Text = "Power On Hours:"
        '
        'lbPowerCycleCount
        '
        Me.lbPowerCycleCount.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.lbPowerCycleCount.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.lbPowerCycleCount.Location = New System.Drawing.Point(3, 188)
        Me.lbPowerCycleCount.Name = "lbPowerCycleCount"
        Me.lbPowerCycleCount.Size = New System.Drawing.Size(74, 13)
        Me.lbPowerCycleCount.TabIndex = 14
        Me.lbPowerCycleCount.Text = "Power Cycles:"
        '
        'lbReadTotal
        '
        Me.lbReadTotal.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.lbReadTotal.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.lbReadTotal.Location = New System.Drawing.Point(3, 214)
        Me.lbReadTotal.Name = "lbReadTotal"
        Me.lbReadTotal.Size = New System.Drawing.Size(74, 13)
        Me.lbReadTotal.TabIndex = 15
        Me.lbReadTotal.Text = "Read Total:"
        '
        'lbWriteTotal
        '
        Me.lbWriteTotal.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.lbWriteTotal.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.lbWriteTotal.Location = New System.Drawing.Point(240, 162)
        Me.lbWriteTotal.Name = "lbWriteTotal"
        Me.lbWriteTotal.Size = New System.Drawing.Size(86, 13)
        Me.lbWriteTotal.TabIndex = 16
        Me.lbWriteTotal.Text = "Write Total:"
        '
        'lbReadRate
        '
        Me.lbReadRate.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.lbReadRate.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.lbReadRate.Location = New System.Drawing.Point(240, 188)
        Me.lbReadRate.Name = "lbReadRate"
        Me.lbReadRate.Size = New System.Drawing.Size(86, 13)
        Me.lbReadRate.TabIndex = 17
        Me.lbReadRate.Text = "Read Rate:"
        '
        'lbWriteRate
        '
        Me.lbWriteRate.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.lbWriteRate.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.lbWriteRate.Location = New System.Drawing.Point(240, 214)
        Me.lbWriteRate.Name = "lbWriteRate"
        Me.lbWriteRate.Size = New System.Drawing.Size(86, 13)
        Me.lbWriteRate.TabIndex = 18
        Me.lbWriteRate.Text = "Write Rate:"
        '
        'lbStatus
        '
        Me.lbStatus.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.lbStatus.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.lbStatus.Location = New System.Drawing.Point(3, 240)
        Me.lbStatus.Name = "lbStatus"
        Me.lbStatus.Size = New System.Drawing.Size(74, 13)
        Me.lbStatus.TabIndex = 19
        Me.lbStatus.Text = ""
        '
        'tbHealth
        '
        Me.tbHealth.Location = New System.Drawing.Point(80, 55)
        Me.tbHealth.Name = "tbHealth"
        Me.tbHealth.Properties.Appearance.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.tbHealth.Properties.Appearance.Options.UseBackColor = True
        Me.tbHealth.Properties.Appearance.Options.UseTextOptions = True
        Me.tbHealth.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.tbHealth.Properties.ReadOnly = True
        Me.tbHealth.Size = New System.Drawing.Size(160, 20)
        Me.tbHealth.TabIndex = 20
        '
        'tbTemperature
        '
        Me.tbTemperature.Location = New System.Drawing.Point(80, 81)
        Me.tbTemperature.Name = "tbTemperature"
        Me.tbTemperature.Properties.Appearance.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.tbTemperature.Properties.Appearance.Options.UseBackColor = True
        Me.tbTemperature.Properties.Appearance.Options.UseTextOptions = True
        Me.tbTemperature.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.tbTemperature.Properties.ReadOnly = True
        Me.tbTemperature.Size = New System.Drawing.Size(304, 20)
        Me.tbTemperature.TabIndex = 21
        '
        'tbFirmware
        '
        Me.tbFirmware.Location = New System.Drawing.Point(80, 107)
        Me.tbFirmware.Name = "tbFirmware"
        Me.tbFirmware.Properties.Appearance.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.tbFirmware.Properties.Appearance.Options.UseBackColor = True
        Me.tbFirmware.Properties.Appearance.Options.UseTextOptions = True
        Me.tbFirmware.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.tbFirmware.Properties.ReadOnly = True
        Me.tbFirmware.Size = New System.Drawing.Size(160, 20)
        Me.tbFirmware.TabIndex = 22
        '
        'tbSerial
        '
        Me.tbSerial.Location = New System.Drawing.Point(328, 107)
        Me.tbSerial.Name = "tbSerial"
        Me.tbSerial.Properties.Appearance.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.tbSerial.Properties.Appearance.Options.UseBackColor = True
        Me.tbSerial.Properties.Appearance.Options.UseTextOptions = True
        Me.tbSerial.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.tbSerial.Properties.ReadOnly = True
        Me.tbSerial.Size = New System.Drawing.Size(160, 20)
        Me.tbSerial.TabIndex = 23
        '
        'tbModel
        '
        Me.tbModel.Location = New System.Drawing.Point(80, 133)
        Me.tbModel.Name = "tbModel"
        Me.tbModel.Properties.Appearance.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.tbModel.Properties.Appearance.Options.UseBackColor = True
        Me.tbModel.Properties.Appearance.Options.UseTextOptions = True
        Me.tbModel.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.tbModel.Properties.ReadOnly = True
        Me.tbModel.Size = New System.Drawing.Size(408, 20)
        Me.tbModel.TabIndex = 24
        '
        'tbManufacturer
        '
        Me.tbManufacturer.Location = New System.Drawing.Point(80, 159)
        Me.tbManufacturer.Name = "tbManufacturer"
        Me.tbManufacturer.Properties.Appearance.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.tbManufacturer.Properties.Appearance.Options.UseBackColor = True
        Me.tbManufacturer.Properties.Appearance.Options.UseTextOptions = True
        Me.tbManufacturer.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.tbManufacturer.Properties.ReadOnly = True
        Me.tbManufacturer.Size = New System.Drawing.Size(160, 20)
        Me.tbManufacturer.TabIndex = 25
        '
        'tbPowerOnHours
        '
        Me.tbPowerOnHours.Location = New System.Drawing.Point(327, 159)
        Me.tbPowerOnHours.Name = "tbPowerOnHours"
        Me.tbPowerOnHours.Properties.Appearance.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.tbPowerOnHours.Properties.Appearance.Options.UseBackColor = True
        Me.tbPowerOnHours.Properties.Appearance.Options.UseTextOptions = True
        Me.tbPowerOnHours.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.tbPowerOnHours.Properties.ReadOnly = True
        Me.tbPowerOnHours.Size = New System.Drawing.Size(160, 20)
        Me.tbPowerOnHours.TabIndex = 26
        '
        'tbPowerCycleCount
        '
        Me.tbPowerCycleCount.Location = New System.Drawing.Point(80, 185)
        Me.tbPowerCycleCount.Name = "tbPowerCycleCount"
        Me.tbPowerCycleCount.Properties.Appearance.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.tbPowerCycleCount.Properties.Appearance.Options.UseBackColor = True
        Me.tbPowerCycleCount.Properties.Appearance.Options.UseTextOptions = True
        Me.tbPowerCycleCount.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.tbPowerCycleCount.Properties.ReadOnly = True
        Me.tbPowerCycleCount.Size = New System.Drawing.Size(160, 20)
        Me.tbPowerCycleCount.TabIndex = 27
        '
        'tbReadTotal
        '
        Me.tbReadTotal.Location = New System.Drawing.Point(327, 185)
        Me.tbReadTotal.Name = "tbReadTotal"
        Me.tbReadTotal.Properties.Appearance.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.tbReadTotal.Properties.Appearance.Options.UseBackColor = True
        Me.tbReadTotal.Properties.Appearance.Options.UseTextOptions = True
        Me.tbReadTotal.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.tbReadTotal.Properties.ReadOnly = True
        Me.tbReadTotal.Size = New System.Drawing.Size(161, 20)
        Me.tbReadTotal.TabIndex = 28
        '
        'tbWriteTotal
        '
        Me.tbWriteTotal.Location = New System.Drawing.Point(80, 211)
        Me.tbWriteTotal.Name = "tbWriteTotal"
        Me.tbWriteTotal.Properties.Appearance.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.tbWriteTotal.Properties.Appearance.Options.UseBackColor = True
        Me.tbWriteTotal.Properties.Appearance.Options.UseTextOptions = True
        Me.tbWriteTotal.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.tbWriteTotal.Properties.ReadOnly = True
        Me.tbWriteTotal.Size = New System.Drawing.Size(160, 20)
        Me.tbWriteTotal.TabIndex = 29
        '
        'tbReadRate
        '
        Me.tbReadRate.Location = New System.Drawing.Point(327, 211)
        Me.tbReadRate.Name = "tbReadRate"
        Me.tbReadRate.Properties.Appearance.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.tbReadRate.Properties.Appearance.Options.UseBackColor = True
        Me.tbReadRate.Properties.Appearance.Options.UseTextOptions = True
        Me.tbReadRate.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.tbReadRate.Properties.ReadOnly = True
        Me.tbReadRate.Size = New System.Drawing.Size(160, 20)
        Me.tbReadRate.TabIndex = 30
        '
        'tbWriteRate
        '
        Me.tbWriteRate.Location = New System.Drawing.Point(80, 237)
        Me.tbWriteRate.Name = "tbWriteRate"
        Me.tbWriteRate.Properties.Appearance.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.tbWriteRate.Properties.Appearance.Options.UseBackColor = True
        Me.tbWriteRate.Properties.Appearance.Options.UseTextOptions = True
        Me.tbWriteRate.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.tbWriteRate.Properties.ReadOnly = True
        Me.tbWriteRate.Size = New System.Drawing.Size(408, 20)
        Me.tbWriteRate.TabIndex = 31
        '
        'gcInformation
        '
        Me.gcInformation.Controls.Add(Me.pbHealthStatus)
        Me.gcInformation.Controls.Add(Me.tbAlignment)
        Me.gcInformation.Controls.Add(Me.tbSubsystem)
        Me.gcInformation.Controls.Add(Me.lbSubsystem)
        Me.gcInformation.Controls.Add(Me.lbAlignment)
        Me.gcInformation.Controls.Add(Me.tbField)
        Me.gcInformation.Controls.Add(Me.tbWriteRate)
        Me.gcInformation.Controls.Add(Me.lbHealth)
        Me.gcInformation.Controls.Add(Me.tbReadRate)
        Me.gcInformation.Controls.Add(Me.lbTemperature)
        Me.gcInformation.Controls.Add(Me.tbWriteTotal)
        Me.gcInformation.Controls.Add(Me.lbFirmware)
        Me.gcInformation.Controls.Add(Me.tbReadTotal)
        Me.gcInformation.Controls.Add(Me.lbSerial)
        Me.gcInformation.Controls.Add(Me.tbPowerCycleCount)
        Me.gcInformation.Controls.Add(Me.lbModel)
        Me.gcInformation.Controls.Add(Me.tbPowerOnHours)
        Me.gcInformation.Controls.Add(Me.tbCapacity)
        Me.gcInformation.Controls.Add(Me.lbManufacturer)
        Me.gcInformation.Controls.Add(Me.tbManufacturer)
        Me.gcInformation.Controls.Add(Me.lbPowerOnHours)
        Me.gcInformation.Controls.Add(Me.tbModel)
        Me.gcInformation.Controls.Add(Me.tbInterface)
        Me.gcInformation.Controls.Add(Me.lbPowerCycleCount)
        Me.gcInformation.Controls.Add(Me.tbSerial)
        Me.gcInformation.Controls.Add(Me.lbReadTotal)
        Me.gcInformation.Controls.Add(Me.tbFirmware)
        Me.gcInformation.Controls.Add(Me.lbWriteTotal)
        Me.gcInformation.Controls.Add(Me.tbTemperature)
        Me.gcInformation.Controls.Add(Me.lbReadRate)
        Me.gcInformation.Controls.Add(Me.lbCapacity)
        Me.gcInformation.Controls.Add(Me.tbHealth)
        Me.gcInformation.Controls.Add(Me.lbInterface)
        Me.gcInformation.Controls.Add(Me.lbWriteRate)
        Me.gcInformation.Controls.Add(Me.lbStatus)
        Me.gcInformation.Location = New System.Drawing.Point(3, 21)
        Me.gcInformation.Name = "gcInformation"
        Me.gcInformation.Size = New System.Drawing.Size(494, 316)
        Me.gcInformation.TabIndex = 32
        Me.gcInformation.Text = "Information"
        '
        'pbHealthStatus
        '
        Me.pbHealthStatus.BackColor = System.Drawing.Color.Transparent
        Me.pbHealthStatus.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.pbHealthStatus.Location = New System.Drawing.Point(388, 22)
        Me.pbHealthStatus.Name = "pbHealthStatus"
        Me.pbHealthStatus.Size = New System.Drawing.Size(100, 85)
        Me.pbHealthStatus.TabIndex = 36
        Me.pbHealthStatus.TabStop = False
        '
        'tbAlignment
        '
        Me.tbAlignment.Location = New System.Drawing.Point(327, 263)
        Me.tbAlignment.Name = "tbAlignment"
        Me.tbAlignment.Properties.Appearance.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.tbAlignment.Properties.Appearance.Options.UseBackColor = True
        Me.tbAlignment.Properties.Appearance.Options.UseTextOptions = True
        Me.tbAlignment.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.tbAlignment.Properties.ReadOnly = True
        Me.tbAlignment.Size = New System.Drawing.Size(160, 20)
        Me.tbAlignment.TabIndex = 35
        '
        'tbSubsystem
        '
        Me.tbSubsystem.Location = New System.Drawing.Point(80, 263)
        Me.tbSubsystem.Name = "tbSubsystem"
        Me.tbSubsystem.Properties.Appearance.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.tbSubsystem.Properties.Appearance.Options.UseBackColor = True
        Me.tbSubsystem.Properties.Appearance.Options.UseTextOptions = True
        Me.tbSubsystem.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.tbSubsystem.Properties.ReadOnly = True
        Me.tbSubsystem.Size = New System.Drawing.Size(160, 20)
        Me.tbSubsystem.TabIndex = 34
        '
        'lbSubsystem
        '
        Me.lbSubsystem.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.lbSubsystem.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.lbSubsystem.Location = New System.Drawing.Point(3, 266)
        Me.lbSubsystem.Name = "lbSubsystem"
        Me.lbSubsystem.Size = New System.Drawing.Size(74, 13)
        Me.lbSubsystem.TabIndex = 32
        Me.lbSubsystem.Text = "Subsystem:"
        '
        'lbAlignment
        '
        Me.lbAlignment.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.lbAlignment.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.lbAlignment.Location = New System.Drawing.Point(240, 266)
        Me.lbAlignment.Name = "lbAlignment"
        Me.lbAlignment.Size = New System.Drawing.Size(86, 13)
        Me.lbAlignment.TabIndex = 33
        Me.lbAlignment.Text = "Alignment:"
        '
        'tbCapacity
        '
        Me.tbCapacity.EditValue = ""
        Me.tbCapacity.Location = New System.Drawing.Point(327, 289)
        Me.tbCapacity.Name = "tbCapacity"
        Me.tbCapacity.Properties.Appearance.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.tbCapacity.Properties.Appearance.Options.UseBackColor = True
        Me.tbCapacity.Properties.Appearance.Options.UseTextOptions = True
        Me.tbCapacity.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.tbCapacity.Properties.ReadOnly = True
        Me.tbCapacity.Size = New System.Drawing.Size(160, 20)
        Me.tbCapacity.TabIndex = 50
        '
        'tbInterface
        '
        Me.tbInterface.EditValue = ""
        Me.tbInterface.Location = New System.Drawing.Point(80, 289)
        Me.tbInterface.Name = "tbInterface"
        Me.tbInterface.Properties.Appearance.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.tbInterface.Properties.Appearance.Options.UseBackColor = True
        Me.tbInterface.Properties.Appearance.Options.UseTextOptions = True
        Me.tbInterface.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.tbInterface.Properties.ReadOnly = True
        Me.tbInterface.Size = New System.Drawing.Size(160, 20)
        Me.tbInterface.TabIndex = 46
        '
        'lbCapacity
        '
        Me.lbCapacity.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.lbCapacity.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.lbCapacity.Location = New System.Drawing.Point(240, 292)
        Me.lbCapacity.Name = "lbCapacity"
        Me.lbCapacity.Size = New System.Drawing.Size(86, 13)
        Me.lbCapacity.TabIndex = 38
        Me.lbCapacity.Text = "Capacity:"
        '
        'lbInterface
        '
        Me.lbInterface.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.lbInterface.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.lbInterface.Location = New System.Drawing.Point(3, 292)
        Me.lbInterface.Name = "lbInterface"
        Me.lbInterface.Size = New System.Drawing.Size(74, 13)
        Me.lbInterface.TabIndex = 36
        Me.lbInterface.Text = "Interface:"
        '
        'gcPartitions
        '
        Me.gcPartitions.Controls.Add(Me.lbPresure)
        Me.gcPartitions.Controls.Add(Me.lbReadTime)
        Me.gcPartitions.Controls.Add(Me.lbWriteTime)
        Me.gcPartitions.Controls.Add(Me.lbPartition2)
        Me.gcPartitions.Controls.Add(Me.lbPartition1)
        Me.gcPartitions.Controls.Add(Me.lbPartition0)
        Me.gcPartitions.Controls.Add(Me.tbPresure)
        Me.gcPartitions.Controls.Add(Me.tbTrimEx5)
        Me.gcPartitions.Controls.Add(Me.tbTrimEx4)
        Me.gcPartitions.Controls.Add(Me.tbTrimEx3)
        Me.gcPartitions.Controls.Add(Me.tbTrimEx2)
        Me.gcPartitions.Controls.Add(Me.tbTrimTime5)
        Me.gcPartitions.Controls.Add(Me.tbTrimTime4)
        Me.gcPartitions.Controls.Add(Me.tbTrimTime3)
        Me.gcPartitions.Controls.Add(Me.tbTrimTime2)
        Me.gcPartitions.Controls.Add(Me.tbTrimTime1)
        Me.gcPartitions.Controls.Add(Me.tbTrimEx1)
        Me.gcPartitions.Controls.Add(Me.lbTrimEx)
        Me.gcPartitions.Controls.Add(Me.lbTrimTime)
        Me.gcPartitions.Controls.Add(Me.tbTrimEx0)
        Me.gcPartitions.Location = New System.Drawing.Point(3, 343)
        Me.gcPartitions.Name = "gcPartitions"
        Me.gcPartitions.Size = New System.Drawing.Size(494, 97)
        Me.gcPartitions.TabIndex = 33
        Me.gcPartitions.Text = "Partitions"
        '
        'lbPresure
        '
        Me.lbPresure.Enabled = False
        Me.lbPresure.Location = New System.Drawing.Point(439, 24)
        Me.lbPresure.Name = "lbPresure"
        Me.lbPresure.Size = New System.Drawing.Size(32, 13)
        Me.lbPresure.TabIndex = 67
        Me.lbPresure.Text = "Presure"
        '
        'lbReadTime
        '
        Me.lbReadTime.Enabled = False
        Me.lbReadTime.Location = New System.Drawing.Point(367, 24)
        Me.lbReadTime.Name = "lbReadTime"
        Me.lbReadTime.Size = New System.Drawing.Size(32, 13)
        Me.lbReadTime.TabIndex = 66
        Me.lbReadTime.Text = "Read"
        '
        'lbWriteTime
        '
        Me.lbWriteTime.Enabled = False
        Me.lbWriteTime.Location = New System.Drawing.Point(295, 24)
        Me.lbWriteTime.Name = "lbWriteTime"
        Me.lbWriteTime.Size = New System.Drawing.Size(32, 13)
        Me.lbWriteTime.TabIndex = 65
        Me.lbWriteTime.Text = "Write"
        '
        'lbPartition2
        '
        Me.lbPartition2.Enabled = False
        Me.lbPartition2.Location = New System.Drawing.Point(223, 24)
        Me.lbPartition2.Name = "lbPartition2"
        Me.lbPartition2.Size = New System.Drawing.Size(32, 13)
        Me.lbPartition2.TabIndex = 64
        Me.lbPartition2.Text = ""
        '
        'lbPartition1
        '
        Me.lbPartition1.Enabled = False
        Me.lbPartition1.Location = New System.Drawing.Point(152, 24)
        Me.lbPartition1.Name = "lbPartition1"
        Me.lbPartition1.Size = New System.Drawing.Size(32, 13)
        Me.lbPartition1.TabIndex = 63
        Me.lbPartition1.Text = ""
        '
        'lbPartition0
        '
        Me.lbPartition0.Enabled = False
        Me.lbPartition0.Location = New System.Drawing.Point(80, 24)
        Me.lbPartition0.Name = "lbPartition0"
        Me.lbPartition0.Size = New System.Drawing.Size(32, 13)
        Me.lbPartition0.TabIndex = 62
        Me.lbPartition0.Text = ""
        '
        'tbPresure
        '
        Me.tbPresure.EditValue = ""
        Me.tbPresure.Enabled = False
        Me.tbPresure.Location = New System.Drawing.Point(423, 67)
        Me.tbPresure.Name = "tbPresure"
        Me.tbPresure.Properties.Appearance.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.tbPresure.Properties.Appearance.Options.UseBackColor = True
        Me.tbPresure.Properties.Appearance.Options.UseTextOptions = True
        Me.tbPresure.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.tbPresure.Properties.ReadOnly = True
        Me.tbPresure.Size = New System.Drawing.Size(65, 20)
        Me.tbPresure.TabIndex = 57
        '
        'tbTrimEx5
        '
        Me.tbTrimEx5.EditValue = ""
        Me.tbTrimEx5.Enabled = False
        Me.tbTrimEx5.Location = New System.Drawing.Point(352, 67)
        Me.tbTrimEx5.Name = "tbTrimEx5"
        Me.tbTrimEx5.Properties.Appearance.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.tbTrimEx5.Properties.Appearance.Options.UseBackColor = True
        Me.tbTrimEx5.Properties.Appearance.Options.UseTextOptions = True
        Me.tbTrimEx5.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.tbTrimEx5.Properties.ReadOnly = True
        Me.tbTrimEx5.Size = New System.Drawing.Size(65, 20)
        Me.tbTrimEx5.TabIndex = 56
        '
        'tbTrimEx4
        '
        Me.tbTrimEx4.EditValue = ""
        Me.tbTrimEx4.Enabled = False
        Me.tbTrimEx4.Location = New System.Drawing.Point(423, 42)
        Me.tbTrimEx4.Name = "tbTrimEx4"
        Me.tbTrimEx4.Properties.Appearance.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.tbTrimEx4.Properties.Appearance.Options.UseBackColor = True
        Me.tbTrimEx4.Properties.Appearance.Options.UseTextOptions = True
        Me.tbTrimEx4.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.tbTrimEx4.Properties.ReadOnly = True
        Me.tbTrimEx4.Size = New System.Drawing.Size(65, 20)
        Me.tbTrimEx4.TabIndex = 55
        '
        'tbTrimEx3
        '
        Me.tbTrimEx3.EditValue = ""
        Me.tbTrimEx3.Enabled = False
        Me.tbTrimEx3.Location = New System.Drawing.Point(352, 42)
        Me.tbTrimEx3.Name = "tbTrimEx3"
        Me.tbTrimEx3.Properties.Appearance.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.tbTrimEx3.Properties.Appearance.Options.UseBackColor = True
        Me.tbTrimEx3.Properties.Appearance.Options.UseTextOptions = True
        Me.tbTrimEx3.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.tbTrimEx3.Properties.ReadOnly = True
        Me.tbTrimEx3.Size = New System.Drawing.Size(65, 20)
        Me.tbTrimEx3.TabIndex = 54
        '
        'tbTrimEx2
        '
        Me.tbTrimEx2.EditValue = ""
        Me.tbTrimEx2.Enabled = False
        Me.tbTrimEx2.Location = New System.Drawing.Point(281, 67)
        Me.tbTrimEx2.Name = "tbTrimEx2"
        Me.tbTrimEx2.Properties.Appearance.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.tbTrimEx2.Properties.Appearance.Options.UseBackColor = True
        Me.tbTrimEx2.Properties.Appearance.Options.UseTextOptions = True
        Me.tbTrimEx2.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.tbTrimEx2.Properties.ReadOnly = True
        Me.tbTrimEx2.Size = New System.Drawing.Size(65, 20)
        Me.tbTrimEx2.TabIndex = 45
        '
        'tbTrimTime5
        '
        Me.tbTrimTime5.EditValue = ""
        Me.tbTrimTime5.Enabled = False
        Me.tbTrimTime5.Location = New System.Drawing.Point(210, 67)
        Me.tbTrimTime5.Name = "tbTrimTime5"
        Me.tbTrimTime5.Properties.Appearance.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.tbTrimTime5.Properties.Appearance.Options.UseBackColor = True
        Me.tbTrimTime5.Properties.Appearance.Options.UseTextOptions = True
        Me.tbTrimTime5.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.tbTrimTime5.Properties.ReadOnly = True
        Me.tbTrimTime5.Size = New System.Drawing.Size(65, 20)
        Me.tbTrimTime5.TabIndex = 44
        '
        'tbTrimTime4
        '
        Me.tbTrimTime4.EditValue = ""
        Me.tbTrimTime4.Enabled = False
        Me.tbTrimTime4.Location = New System.Drawing.Point(139, 67)
        Me.tbTrimTime4.Name = "tbTrimTime4"
        Me.tbTrimTime4.Properties.Appearance.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.tbTrimTime4.Properties.Appearance.Options.UseBackColor = True
        Me.tbTrimTime4.Properties.Appearance.Options.UseTextOptions = True
        Me.tbTrimTime4.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.tbTrimTime4.Properties.ReadOnly = True
        Me.tbTrimTime4.Size = New System.Drawing.Size(65, 20)
        Me.tbTrimTime4.TabIndex = 43
        '
        'tbTrimTime3
        '
        Me.tbTrimTime3.EditValue = ""
        Me.tbTrimTime3.Location = New System.Drawing.Point(68, 67)
        Me.tbTrimTime3.Name = "tbTrimTime3"
        Me.tbTrimTime3.Properties.Appearance.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.tbTrimTime3.Properties.Appearance.Options.UseBackColor = True
        Me.tbTrimTime3.Properties.Appearance.Options.UseTextOptions = True
        Me.tbTrimTime3.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.tbTrimTime3.Properties.ReadOnly = True
        Me.tbTrimTime3.Size = New System.Drawing.Size(65, 20)
        Me.tbTrimTime3.TabIndex = 42
        '
        'tbTrimTime2
        '
        Me.tbTrimTime2.EditValue = ""
        Me.tbTrimTime2.Enabled = False
        Me.tbTrimTime2.Location = New System.Drawing.Point(281, 42)
        Me.tbTrimTime2.Name = "tbTrimTime2"
        Me.tbTrimTime2.Properties.Appearance.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.tbTrimTime2.Properties.Appearance.Options.UseBackColor = True
        Me.tbTrimTime2.Properties.Appearance.Options.UseTextOptions = True
        Me.tbTrimTime2.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.tbTrimTime2.Properties.ReadOnly = True
        Me.tbTrimTime2.Size = New System.Drawing.Size(65, 20)
        Me.tbTrimTime2.TabIndex = 41
        '
        'tbTrimTime1
        '
        Me.tbTrimTime1.EditValue = ""
        Me.tbTrimTime1.Enabled = False
        Me.tbTrimTime1.Location = New System.Drawing.Point(210, 42)
        Me.tbTrimTime1.Name = "tbTrimTime1"
        Me.tbTrimTime1.Properties.Appearance.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.tbTrimTime1.Properties.Appearance.Options.UseBackColor = True
        Me.tbTrimTime1.Properties.Appearance.Options.UseTextOptions = True
        Me.tbTrimTime1.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.tbTrimTime1.Properties.ReadOnly = True
        Me.tbTrimTime1.Size = New System.Drawing.Size(65, 20)
        Me.tbTrimTime1.TabIndex = 40
        '
        'tbTrimEx1
        '
        Me.tbTrimEx1.EditValue = ""
        Me.tbTrimEx1.Enabled = False
        Me.tbTrimEx1.Location = New System.Drawing.Point(139, 42)
        Me.tbTrimEx1.Name = "tbTrimEx1"
        Me.tbTrimEx1.Properties.Appearance.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.tbTrimEx1.Properties.Appearance.Options.UseBackColor = True
        Me.tbTrimEx1.Properties.Appearance.Options.UseTextOptions = True
        Me.tbTrimEx1.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.tbTrimEx1.Properties.ReadOnly = True
        Me.tbTrimEx1.Size = New System.Drawing.Size(65, 20)
        Me.tbTrimEx1.TabIndex = 39
        '
        'lbTrimEx
        '
        Me.lbTrimEx.Location = New System.Drawing.Point(20, 70)
        Me.lbTrimEx.Name = "lbTrimEx"
        Me.lbTrimEx.Size = New System.Drawing.Size(42, 13)
        Me.lbTrimEx.TabIndex = 34
        Me.lbTrimEx.Text = "TrimEx"
        '
        'lbTrimTime
        '
        Me.lbTrimTime.Location = New System.Drawing.Point(6, 45)
        Me.lbTrimTime.Name = "lbTrimTime"
        Me.lbTrimTime.Size = New System.Drawing.Size(56, 13)
        Me.lbTrimTime.TabIndex = 32
        Me.lbTrimTime.Text = "TrimTime"
        '
        'tbTrimEx0
        '
        Me.tbTrimEx0.EditValue = ""
        Me.tbTrimEx0.Location = New System.Drawing.Point(68, 42)
        Me.tbTrimEx0.Name = "tbTrimEx0"
        Me.tbTrimEx0.Properties.Appearance.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.tbTrimEx0.Properties.Appearance.Options.UseBackColor = True
        Me.tbTrimEx0.Properties.Appearance.Options.UseTextOptions = True
        Me.tbTrimEx0.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.tbTrimEx0.Properties.ReadOnly = True
        Me.tbTrimEx0.Size = New System.Drawing.Size(65, 20)
        Me.tbTrimEx0.TabIndex = 32
        '
        'gcStatistics
        '
        Me.gcStatistics.Controls.Add(Me.lbCellSize)
        Me.gcStatistics.Controls.Add(Me.tbCellSize)
        Me.gcStatistics.Controls.Add(Me.tbLastWritingSize)
        Me.gcStatistics.Controls.Add(Me.tbSpaceFree)
        Me.gcStatistics.Controls.Add(Me.tbLastAction1Size)
        Me.gcStatistics.Controls.Add(Me.lbFileFragments)
        Me.gcStatistics.Controls.Add(Me.lbActions)
        Me.gcStatistics.Controls.Add(Me.tbActionReading)
        Me.gcStatistics.Controls.Add(Me.tbLastReadingCount)
        Me.gcStatistics.Controls.Add(Me.lbLastReading)
        Me.gcStatistics.Controls.Add(Me.tbLastReadingType)
        Me.gcStatistics.Controls.Add(Me.tbActionWriting)
        Me.gcStatistics.Controls.Add(Me.tbLastWritingCount)
        Me.gcStatistics.Controls.Add(Me.lbLastWriting)
        Me.gcStatistics.Controls.Add(Me.tbLastWritingType)
        Me.gcStatistics.Controls.Add(Me.tbLastAction2Date)
        Me.gcStatistics.Controls.Add(Me.tbActionHardwareCleanup)
        Me.gcStatistics.Controls.Add(Me.lbLastAction2)
        Me.gcStatistics.Controls.Add(Me.tbLastAction2Type)
        Me.gcStatistics.Controls.Add(Me.tbLastAction1Date)
        Me.gcStatistics.Controls.Add(Me.tbLastAction1Count)
        Me.gcStatistics.Controls.Add(Me.lbLastAction1)
        Me.gcStatistics.Controls.Add(Me.tbLastAction1Type)
        Me.gcStatistics.Location = New System.Drawing.Point(503, 298)
        Me.gcStatistics.Name = "gcStatistics"
        Me.gcStatistics.Size = New System.Drawing.Size(405, 142)
        Me.gcStatistics.TabIndex = 34
        Me.gcStatistics.Text = "Statistics"
        '
        'lbCellSize
        '
        Me.lbCellSize.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.lbCellSize.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.lbCellSize.Location = New System.Drawing.Point(317, 23)
        Me.lbCellSize.Name = "lbCellSize"
        Me.lbCellSize.Size = New System.Drawing.Size(80, 13)
        Me.lbCellSize.TabIndex = 89
        Me.lbCellSize.Text = "Cluster"
        '
        'tbCellSize
        '
        Me.tbCellSize.EditValue = ""
        Me.tbCellSize.Enabled = False
        Me.tbCellSize.Location = New System.Drawing.Point(317, 117)
        Me.tbCellSize.Name = "tbCellSize"
        Me.tbCellSize.Properties.Appearance.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.tbCellSize.Properties.Appearance.Options.UseBackColor = True
        Me.tbCellSize.Properties.Appearance.Options.UseTextOptions = True
        Me.tbCellSize.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.tbCellSize.Properties.ReadOnly = True
        Me.tbCellSize.Size = New System.Drawing.Size(80, 20)
        Me.tbCellSize.TabIndex = 88
        '
        'tbLastWritingSize
        '
        Me.tbLastWritingSize.EditValue = ""
        Me.tbLastWritingSize.Enabled = False
        Me.tbLastWritingSize.Location = New System.Drawing.Point(317, 92)
        Me.tbLastWritingSize.Name = "tbLastWritingSize"
        Me.tbLastWritingSize.Properties.Appearance.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.tbLastWritingSize.Properties.Appearance.Options.UseBackColor = True
        Me.tbLastWritingSize.Properties.Appearance.Options.UseTextOptions = True
        Me.tbLastWritingSize.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.tbLastWritingSize.Properties.ReadOnly = True
        Me.tbLastWritingSize.Size = New System.Drawing.Size(80, 20)
        Me.tbLastWritingSize.TabIndex = 87
        '
        'tbSpaceFree
        '
        Me.tbSpaceFree.EditValue = ""
        Me.tbSpaceFree.Enabled = False
        Me.tbSpaceFree.Location = New System.Drawing.Point(317, 67)
        Me.tbSpaceFree.Name = "tbSpaceFree"
        Me.tbSpaceFree.Properties.Appearance.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.tbSpaceFree.Properties.Appearance.Options.UseBackColor = True
        Me.tbSpaceFree.Properties.Appearance.Options.UseTextOptions = True
        Me.tbSpaceFree.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.tbSpaceFree.Properties.ReadOnly = True
        Me.tbSpaceFree.Size = New System.Drawing.Size(80, 20)
        Me.tbSpaceFree.TabIndex = 86
        '
        'tbLastAction1Size
        '
        Me.tbLastAction1Size.EditValue = ""
        Me.tbLastAction1Size.Enabled = False
        Me.tbLastAction1Size.Location = New System.Drawing.Point(317, 42)
        Me.tbLastAction1Size.Name = "tbLastAction1Size"
        Me.tbLastAction1Size.Properties.Appearance.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.tbLastAction1Size.Properties.Appearance.Options.UseBackColor = True
        Me.tbLastAction1Size.Properties.Appearance.Options.UseTextOptions = True
        Me.tbLastAction1Size.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.tbLastAction1Size.Properties.ReadOnly = True
        Me.tbLastAction1Size.Size = New System.Drawing.Size(80, 20)
        Me.tbLastAction1Size.TabIndex = 85
        '
        'lbFileFragments
        '
        Me.lbFileFragments.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.lbFileFragments.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.lbFileFragments.Location = New System.Drawing.Point(231, 23)
        Me.lbFileFragments.Name = "lbFileFragments"
        Me.lbFileFragments.Size = New System.Drawing.Size(80, 13)
        Me.lbFileFragments.TabIndex = 84
        Me.lbFileFragments.Text = "Files Fragmented"
        '
        'lbActions
        '
        Me.lbActions.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.lbActions.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.lbActions.Location = New System.Drawing.Point(67, 23)
        Me.lbActions.Name = "lbActions"
        Me.lbActions.Size = New System.Drawing.Size(99, 13)
        Me.lbActions.TabIndex = 68
        Me.lbActions.Text = "Action Type"
        '
        'tbActionReading
        '
        Me.tbActionReading.EditValue = ""
        Me.tbActionReading.Enabled = False
        Me.tbActionReading.Location = New System.Drawing.Point(231, 117)
        Me.tbActionReading.Name = "tbActionReading"
        Me.tbActionReading.Properties.Appearance.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.tbActionReading.Properties.Appearance.Options.UseBackColor = True
        Me.tbActionReading.Properties.Appearance.Options.UseTextOptions = True
        Me.tbActionReading.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.tbActionReading.Properties.ReadOnly = True
        Me.tbActionReading.Size = New System.Drawing.Size(80, 20)
        Me.tbActionReading.TabIndex = 82
        '
        'tbLastReadingCount
        '
        Me.tbLastReadingCount.EditValue = ""
        Me.tbLastReadingCount.Enabled = False
        Me.tbLastReadingCount.Location = New System.Drawing.Point(172, 117)
        Me.tbLastReadingCount.Name = "tbLastReadingCount"
        Me.tbLastReadingCount.Properties.Appearance.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.tbLastReadingCount.Properties.Appearance.Options.UseBackColor = True
        Me.tbLastReadingCount.Properties.Appearance.Options.UseTextOptions = True
        Me.tbLastReadingCount.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.tbLastReadingCount.Properties.ReadOnly = True
        Me.tbLastReadingCount.Size = New System.Drawing.Size(53, 20)
        Me.tbLastReadingCount.TabIndex = 81
        '
        'lbLastReading
        '
        Me.lbLastReading.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.lbLastReading.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Vertical
        Me.lbLastReading.Enabled = False
        Me.lbLastReading.Location = New System.Drawing.Point(5, 120)
        Me.lbLastReading.Name = "lbLastReading"
        Me.lbLastReading.Size = New System.Drawing.Size(57, 13)
        Me.lbLastReading.TabIndex = 79
        Me.lbLastReading.Text = "Reading"
        Me.lbLastReading.ToolTip = "Total Space"
        '
        'tbLastReadingType
        '
        Me.tbLastReadingType.EditValue = ""
        Me.tbLastReadingType.Enabled = False
        Me.tbLastReadingType.Location = New System.Drawing.Point(67, 117)
        Me.tbLastReadingType.Name = "tbLastReadingType"
        Me.tbLastReadingType.Properties.Appearance.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.tbLastReadingType.Properties.Appearance.Options.UseBackColor = True
        Me.tbLastReadingType.Properties.Appearance.Options.UseTextOptions = True
        Me.tbLastReadingType.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.tbLastReadingType.Properties.ReadOnly = True
        Me.tbLastReadingType.Size = New System.Drawing.Size(99, 20)
        Me.tbLastReadingType.TabIndex = 80
        '
        'tbActionWriting
        '
        Me.tbActionWriting.AllowDrop = True
        Me.tbActionWriting.EditValue = ""
        Me.tbActionWriting.Enabled = False
        Me.tbActionWriting.Location = New System.Drawing.Point(231, 92)
        Me.tbActionWriting.Name = "tbActionWriting"
        Me.tbActionWriting.Properties.Appearance.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.tbActionWriting.Properties.Appearance.Options.UseBackColor = True
        Me.tbActionWriting.Properties.Appearance.Options.UseTextOptions = True
        Me.tbActionWriting.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.tbActionWriting.Properties.ReadOnly = True
        Me.tbActionWriting.Size = New System.Drawing.Size(80, 20)
        Me.tbActionWriting.TabIndex = 78
        '
        'tbLastWritingCount
        '
        Me.tbLastWritingCount.EditValue = ""
        Me.tbLastWritingCount.Enabled = False
        Me.tbLastWritingCount.Location = New System.Drawing.Point(172, 92)
        Me.tbLastWritingCount.Name = "tbLastWritingCount"
        Me.tbLastWritingCount.Properties.Appearance.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.tbLastWritingCount.Properties.Appearance.Options.UseBackColor = True
        Me.tbLastWritingCount.Properties.Appearance.Options.UseTextOptions = True
        Me.tbLastWritingCount.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.tbLastWritingCount.Properties.ReadOnly = True
        Me.tbLastWritingCount.Size = New System.Drawing.Size(53, 20)
        Me.tbLastWritingCount.TabIndex = 77
        '
        'lbLastWriting
        '
        Me.lbLastWriting.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.lbLastWriting.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Vertical
        Me.lbLastWriting.Enabled = False
        Me.lbLastWriting.Location = New System.Drawing.Point(5, 94)
        Me.lbLastWriting.Name = "lbLastWriting"
        Me.lbLastWriting.Size = New System.Drawing.Size(57, 13)
        Me.lbLastWriting.TabIndex = 75
        Me.lbLastWriting.Text = "Writing"
        Me.lbLastWriting.ToolTip = "Total Space"
        '
        'tbLastWritingType
        '
        Me.tbLastWritingType.EditValue = ""
        Me.tbLastWritingType.Enabled = False
        Me.tbLastWritingType.Location = New System.Drawing.Point(67, 92)
        Me.tbLastWritingType.Name = "tbLastWritingType"
        Me.tbLastWritingType.Properties.Appearance.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.tbLastWritingType.Properties.Appearance.Options.UseBackColor = True
        Me.tbLastWritingType.Properties.Appearance.Options.UseTextOptions = True
        Me.tbLastWritingType.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.tbLastWritingType.Properties.ReadOnly = True
        Me.tbLastWritingType.Size = New System.Drawing.Size(99, 20)
        Me.tbLastWritingType.TabIndex = 76
        '
        'tbLastAction2Date
        '
        Me.tbLastAction2Date.EditValue = ""
        Me.tbLastAction2Date.Enabled = False
        Me.tbLastAction2Date.Location = New System.Drawing.Point(231, 67)
        Me.tbLastAction2Date.Name = "tbLastAction2Date"
        Me.tbLastAction2Date.Properties.Appearance.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.tbLastAction2Date.Properties.Appearance.Options.UseBackColor = True
        Me.tbLastAction2Date.Properties.Appearance.Options.UseTextOptions = True
        Me.tbLastAction2Date.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.tbLastAction2Date.Properties.ReadOnly = True
        Me.tbLastAction2Date.Size = New System.Drawing.Size(80, 20)
        Me.tbLastAction2Date.TabIndex = 74
        '
        'tbActionHardwareCleanup
        '
        Me.tbActionHardwareCleanup.EditValue = ""
        Me.tbActionHardwareCleanup.Enabled = False
        Me.tbActionHardwareCleanup.Location = New System.Drawing.Point(172, 67)
        Me.tbActionHardwareCleanup.Name = "tbActionHardwareCleanup"
        Me.tbActionHardwareCleanup.Properties.Appearance.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.tbActionHardwareCleanup.Properties.Appearance.Options.UseBackColor = True
        Me.tbActionHardwareCleanup.Properties.Appearance.Options.UseTextOptions = True
        Me.tbActionHardwareCleanup.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.tbActionHardwareCleanup.Properties.ReadOnly = True
        Me.tbActionHardwareCleanup.Size = New System.Drawing.Size(53, 20)
        Me.tbActionHardwareCleanup.TabIndex = 73
        '
        'lbLastAction2
        '
        Me.lbLastAction2.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.lbLastAction2.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Vertical
        Me.lbLastAction2.Enabled = False
        Me.lbLastAction2.Location = New System.Drawing.Point(5, 68)
        Me.lbLastAction2.Name = "lbLastAction2"
        Me.lbLastAction2.Size = New System.Drawing.Size(57, 13)
        Me.lbLastAction2.TabIndex = 71
        Me.lbLastAction2.Text = ""
        '
        'tbLastAction2Type
        '
        Me.tbLastAction2Type.AllowDrop = True
        Me.tbLastAction2Type.EditValue = ""
        Me.tbLastAction2Type.Enabled = False
        Me.tbLastAction2Type.Location = New System.Drawing.Point(67, 67)
        Me.tbLastAction2Type.Name = "tbLastAction2Type"
        Me.tbLastAction2Type.Properties.Appearance.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.tbLastAction2Type.Properties.Appearance.Options.UseBackColor = True
        Me.tbLastAction2Type.Properties.Appearance.Options.UseTextOptions = True
        Me.tbLastAction2Type.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.tbLastAction2Type.Properties.ReadOnly = True
        Me.tbLastAction2Type.Size = New System.Drawing.Size(99, 20)
        Me.tbLastAction2Type.TabIndex = 72
        '
        'tbLastAction1Date
        '
        Me.tbLastAction1Date.EditValue = ""
        Me.tbLastAction1Date.Enabled = False
        Me.tbLastAction1Date.Location = New System.Drawing.Point(231, 42)
        Me.tbLastAction1Date.Name = "tbLastAction1Date"
        Me.tbLastAction1Date.Properties.Appearance.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.tbLastAction1Date.Properties.Appearance.Options.UseBackColor = True
        Me.tbLastAction1Date.Properties.Appearance.Options.UseTextOptions = True
        Me.tbLastAction1Date.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.tbLastAction1Date.Properties.ReadOnly = True
        Me.tbLastAction1Date.Size = New System.Drawing.Size(80, 20)
        Me.tbLastAction1Date.TabIndex = 70
        '
        'tbLastAction1Count
        '
        Me.tbLastAction1Count.EditValue = ""
        Me.tbLastAction1Count.Enabled = False
        Me.tbLastAction1Count.Location = New System.Drawing.Point(172, 42)
        Me.tbLastAction1Count.Name = "tbLastAction1Count"
        Me.tbLastAction1Count.Properties.Appearance.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.tbLastAction1Count.Properties.Appearance.Options.UseBackColor = True
        Me.tbLastAction1Count.Properties.Appearance.Options.UseTextOptions = True
        Me.tbLastAction1Count.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.tbLastAction1Count.Properties.ReadOnly = True
        Me.tbLastAction1Count.Size = New System.Drawing.Size(53, 20)
        Me.tbLastAction1Count.TabIndex = 69
        '
        'lbLastAction1
        '
        Me.lbLastAction1.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.lbLastAction1.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Vertical
        Me.lbLastAction1.Enabled = False
        Me.lbLastAction1.Location = New System.Drawing.Point(5, 42)
        Me.lbLastAction1.Name = "lbLastAction1"
        Me.lbLastAction1.Size = New System.Drawing.Size(57, 13)
        Me.lbLastAction1.TabIndex = 68
        Me.lbLastAction1.Text = ""
        '
        'tbLastAction1Type
        '
        Me.tbLastAction1Type.EditValue = ""
        Me.tbLastAction1Type.Enabled = False
        Me.tbLastAction1Type.Location = New System.Drawing.Point(67, 42)
        Me.tbLastAction1Type.Name = "tbLastAction1Type"
        Me.tbLastAction1Type.Properties.Appearance.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.tbLastAction1Type.Properties.Appearance.Options.UseBackColor = True
        Me.tbLastAction1Type.Properties.Appearance.Options.UseTextOptions = True
        Me.tbLastAction1Type.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.tbLastAction1Type.Properties.ReadOnly = True
        Me.tbLastAction1Type.Size = New System.Drawing.Size(99, 20)
        Me.tbLastAction1Type.TabIndex = 68
        '
        'clHardwareAction
        '
        Me.clHardwareAction.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.clHardwareAction.BackColor = System.Drawing.Color.Transparent
        Me.clHardwareAction.Cursor = System.Windows.Forms.Cursors.Hand
        Me.clHardwareAction.Location = New System.Drawing.Point(503, 21)
        Me.clHardwareAction.MinimumSize = New System.Drawing.Size(405, 271)
        Me.clHardwareAction.Name = "clHardwareAction"
        Me.clHardwareAction.Size = New System.Drawing.Size(405, 271)
        Me.clHardwareAction.TabIndex = 0
        '
        'DetailsPanel
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        MyBase.c = ""
        Me.Controls.Add(Me.clHardwareAction)
        Me.Controls.Add(Me.gcStatistics)
        Me.Controls.Add(Me.gcPartitions)
        Me.Controls.Add(Me.gcInformation)
        Me.Name = "DetailsPanel"
        Me.Size = New System.Drawing.Size(914, 446)
        Me.Controls.SetChildIndex(Me._headerLabel, 0)
        Me.Controls.SetChildIndex(Me.gcInformation, 0)
        Me.Controls.SetChildIndex(Me.gcPartitions, 0)
        Me.Controls.SetChildIndex(Me.gcStatistics, 0)
        Me.Controls.SetChildIndex(Me.clHardwareAction, 0)
        DirectCast(Me.tbField.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.tbHealth.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.tbTemperature.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.tbFirmware.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.tbSerial.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.tbModel.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.tbManufacturer.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.tbPowerOnHours.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.tbPowerCycleCount.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.tbReadTotal.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.tbWriteTotal.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.tbReadRate.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.tbWriteRate.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.gcInformation, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gcInformation.ResumeLayout(False)
        DirectCast(Me.pbHealthStatus, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.tbAlignment.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.tbSubsystem.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.tbCapacity.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.tbInterface.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.gcPartitions, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gcPartitions.ResumeLayout(False)
        Me.gcPartitions.PerformLayout()
        DirectCast(Me.tbPresure.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.tbTrimEx5.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.tbTrimEx4.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.tbTrimEx3.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.tbTrimEx2.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.tbTrimTime5.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.tbTrimTime4.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.tbTrimTime3.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.tbTrimTime2.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.tbTrimTime1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.tbTrimEx1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.tbTrimEx0.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.gcStatistics, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gcStatistics.ResumeLayout(False)
        DirectCast(Me.tbCellSize.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.tbLastWritingSize.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.tbSpaceFree.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.tbLastAction1Size.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.tbActionReading.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.tbLastReadingCount.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.tbLastReadingType.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.tbActionWriting.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.tbLastWritingCount.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.tbLastWritingType.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.tbLastAction2Date.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.tbActionHardwareCleanup.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.tbLastAction2Type.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.tbLastAction1Date.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.tbLastAction1Count.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.tbLastAction1Type.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

	#End Region

	Private tbField As DevExpress.XtraEditors.TextEdit
    Private lbHealth As DevExpress.XtraEditors.LabelControl
	Private lbTemperature As DevExpress.XtraEditors.LabelControl
	Private lbFirmware As DevExpress.XtraEditors.LabelControl
	Private lbSerial As DevExpress.XtraEditors.LabelControl
	Private lbModel As DevExpress.XtraEditors.LabelControl
    Private lbManufacturer As DevExpress.XtraEditors.LabelControl
    Private lbPowerOnHours As DevExpress.XtraEditors.LabelControl
    Private lbPowerCycleCount As DevExpress.XtraEditors.LabelControl
    Private lbReadTotal As DevExpress.XtraEditors.LabelControl
    Private lbWriteTotal As DevExpress.XtraEditors.LabelControl
    Private lbReadRate As DevExpress.XtraEditors.LabelControl
    Private lbWriteRate As DevExpress.XtraEditors.LabelControl
    Private lbStatus As DevExpress.XtraEditors.LabelControl
    Private tbHealth As DevExpress.XtraEditors.TextEdit
    Private tbTemperature As DevExpress.XtraEditors.TextEdit
    Private tbFirmware As DevExpress.XtraEditors.TextEdit
    Private tbSerial As DevExpress.XtraEditors.TextEdit
    Private tbModel As DevExpress.XtraEditors.TextEdit
    Private tbManufacturer As DevExpress.XtraEditors.TextEdit
    Private tbPowerOnHours As DevExpress.XtraEditors.TextEdit
    Private tbPowerCycleCount As DevExpress.XtraEditors.TextEdit
    Private tbReadTotal As DevExpress.XtraEditors.TextEdit
    Private tbWriteTotal As DevExpress.XtraEditors.TextEdit
    Private tbReadRate As DevExpress.XtraEditors.TextEdit
    Private tbWriteRate As DevExpress.XtraEditors.TextEdit
    Private gcInformation As DevExpress.XtraEditors.GroupControl
    Private gcPartitions As DevExpress.XtraEditors.GroupControl
    Private lbTrimEx As DevExpress.XtraEditors.LabelControl
    Private lbTrimTime As DevExpress.XtraEditors.LabelControl
    Private tbTrimEx0 As DevExpress.XtraEditors.TextEdit
    Private tbCapacity As DevExpress.XtraEditors.TextEdit
    Private tbInterface As DevExpress.XtraEditors.TextEdit
    Private tbTrimEx2 As DevExpress.XtraEditors.TextEdit
    Private tbTrimTime5 As DevExpress.XtraEditors.TextEdit
    Private tbTrimTime4 As DevExpress.XtraEditors.TextEdit
    Private tbTrimTime3 As DevExpress.XtraEditors.TextEdit
    Private tbTrimTime2 As DevExpress.XtraEditors.TextEdit
    Private tbTrimTime1 As DevExpress.XtraEditors.TextEdit
    Private tbTrimEx1 As DevExpress.XtraEditors.TextEdit
    Private lbCapacity As DevExpress.XtraEditors.LabelControl
    Private lbInterface As DevExpress.XtraEditors.LabelControl
    Private lbWriteTime As DevExpress.XtraEditors.LabelControl
    Private lbPartition2 As DevExpress.XtraEditors.LabelControl
    Private lbPartition1 As DevExpress.XtraEditors.LabelControl
    Private lbPartition0 As DevExpress.XtraEditors.LabelControl
    Private gcStatistics As DevExpress.XtraEditors.GroupControl
    Private tbLastAction1Date As DevExpress.XtraEditors.TextEdit
    Private tbLastAction1Count As DevExpress.XtraEditors.TextEdit
    Private lbLastAction1 As DevExpress.XtraEditors.LabelControl
    Private tbLastAction1Type As DevExpress.XtraEditors.TextEdit
    Private tbActionReading As DevExpress.XtraEditors.TextEdit
    Private tbLastReadingCount As DevExpress.XtraEditors.TextEdit
    Private lbLastReading As DevExpress.XtraEditors.LabelControl
    Private tbLastReadingType As DevExpress.XtraEditors.TextEdit
    Private tbActionWriting As DevExpress.XtraEditors.TextEdit
    Private tbLastWritingCount As DevExpress.XtraEditors.TextEdit
    Private lbLastWriting As DevExpress.XtraEditors.LabelControl
    Private tbLastWritingType As DevExpress.XtraEditors.TextEdit
    Private tbLastAction2Date As DevExpress.XtraEditors.TextEdit
    Private tbActionHardwareCleanup As DevExpress.XtraEditors.TextEdit
    Private lbLastAction2 As DevExpress.XtraEditors.LabelControl
    Private tbLastAction2Type As DevExpress.XtraEditors.TextEdit
    Private tbAlignment As DevExpress.XtraEditors.TextEdit
    Private tbSubsystem As DevExpress.XtraEditors.TextEdit
    Private lbSubsystem As DevExpress.XtraEditors.LabelControl
    Private lbAlignment As DevExpress.XtraEditors.LabelControl
    Private lbPresure As DevExpress.XtraEditors.LabelControl
    Private lbReadTime As DevExpress.XtraEditors.LabelControl
    Private tbPresure As DevExpress.XtraEditors.TextEdit
    Private tbTrimEx5 As DevExpress.XtraEditors.TextEdit
    Private tbTrimEx4 As DevExpress.XtraEditors.TextEdit
    Private tbTrimEx3 As DevExpress.XtraEditors.TextEdit
    Private tbCellSize As DevExpress.XtraEditors.TextEdit
    Private tbLastWritingSize As DevExpress.XtraEditors.TextEdit
    Private tbSpaceFree As DevExpress.XtraEditors.TextEdit
    Private tbLastAction1Size As DevExpress.XtraEditors.TextEdit
    Private lbFileFragments As DevExpress.XtraEditors.LabelControl
    Private lbActions As DevExpress.XtraEditors.LabelControl
    Private lbCellSize As DevExpress.XtraEditors.LabelControl
    Private pbHealthStatus As System.Windows.Forms.PictureBox
    Private clHardwareAction As ValueChartControl
End Class
