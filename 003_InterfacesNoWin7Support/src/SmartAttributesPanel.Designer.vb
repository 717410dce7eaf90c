Partial Class SmartAttributesPanel
    Inherits CollapsiblePanel

    ''' <summary> 
    ''' Required designer variable.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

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

    ''' <summary> 
    ''' Required method for Designer support - do not modify 
    ''' the contents of this method with the code editor.
    ''' </summary>
    Private Sub InitializeComponent()
        Dim ScaleLabel1 As DevExpress.XtraGauges.Core.Model.ScaleLabel = New DevExpress.XtraGauges.Core.Model.ScaleLabel()
        Dim ScaleIndicatorState1 As DevExpress.XtraGauges.Core.Model.ScaleIndicatorState = New DevExpress.XtraGauges.Core.Model.ScaleIndicatorState()
        Dim ScaleIndicatorState2 As DevExpress.XtraGauges.Core.Model.ScaleIndicatorState = New DevExpress.XtraGauges.Core.Model.ScaleIndicatorState()
        Dim ScaleIndicatorState3 As DevExpress.XtraGauges.Core.Model.ScaleIndicatorState = New DevExpress.XtraGauges.Core.Model.ScaleIndicatorState()
        Dim ScaleIndicatorState4 As DevExpress.XtraGauges.Core.Model.ScaleIndicatorState = New DevExpress.XtraGauges.Core.Model.ScaleIndicatorState()
        Dim ScaleIndicatorState5 As DevExpress.XtraGauges.Core.Model.ScaleIndicatorState = New DevExpress.XtraGauges.Core.Model.ScaleIndicatorState()
        Dim ScaleIndicatorState6 As DevExpress.XtraGauges.Core.Model.ScaleIndicatorState = New DevExpress.XtraGauges.Core.Model.ScaleIndicatorState()
        Dim ScaleIndicatorState7 As DevExpress.XtraGauges.Core.Model.ScaleIndicatorState = New DevExpress.XtraGauges.Core.Model.ScaleIndicatorState()
        Dim ScaleIndicatorState8 As DevExpress.XtraGauges.Core.Model.ScaleIndicatorState = New DevExpress.XtraGauges.Core.Model.ScaleIndicatorState()
        Dim ScaleIndicatorState9 As DevExpress.XtraGauges.Core.Model.ScaleIndicatorState = New DevExpress.XtraGauges.Core.Model.ScaleIndicatorState()
        Dim ScaleIndicatorState10 As DevExpress.XtraGauges.Core.Model.ScaleIndicatorState = New DevExpress.XtraGauges.Core.Model.ScaleIndicatorState()
        Dim ScaleIndicatorState11 As DevExpress.XtraGauges.Core.Model.ScaleIndicatorState = New DevExpress.XtraGauges.Core.Model.ScaleIndicatorState()
        Dim ScaleIndicatorState12 As DevExpress.XtraGauges.Core.Model.ScaleIndicatorState = New DevExpress.XtraGauges.Core.Model.ScaleIndicatorState()
        Dim ScaleIndicatorState13 As DevExpress.XtraGauges.Core.Model.ScaleIndicatorState = New DevExpress.XtraGauges.Core.Model.ScaleIndicatorState()
        Dim ScaleIndicatorState14 As DevExpress.XtraGauges.Core.Model.ScaleIndicatorState = New DevExpress.XtraGauges.Core.Model.ScaleIndicatorState()
        Dim ScaleIndicatorState15 As DevExpress.XtraGauges.Core.Model.ScaleIndicatorState = New DevExpress.XtraGauges.Core.Model.ScaleIndicatorState()
        Dim ScaleIndicatorState16 As DevExpress.XtraGauges.Core.Model.ScaleIndicatorState = New DevExpress.XtraGauges.Core.Model.ScaleIndicatorState()
        Dim ScaleIndicatorState17 As DevExpress.XtraGauges.Core.Model.ScaleIndicatorState = New DevExpress.XtraGauges.Core.Model.ScaleIndicatorState()
        Dim ScaleIndicatorState18 As DevExpress.XtraGauges.Core.Model.ScaleIndicatorState = New DevExpress.XtraGauges.Core.Model.ScaleIndicatorState()
        Dim ScaleIndicatorState19 As DevExpress.XtraGauges.Core.Model.ScaleIndicatorState = New DevExpress.XtraGauges.Core.Model.ScaleIndicatorState()
        Dim ScaleIndicatorState20 As DevExpress.XtraGauges.Core.Model.ScaleIndicatorState = New DevExpress.XtraGauges.Core.Model.ScaleIndicatorState()
        Me.gcMain = New DevExpress.XtraGauges.Win.GaugeControl()
        Me.lbPerfNum = New System.Windows.Forms.Label()
        Me.lbTempF = New System.Windows.Forms.Label()
        Me.lbTempC = New System.Windows.Forms.Label()
        Me.lbTemp = New System.Windows.Forms.Label()
        Me.circularSpeedometer = New DevExpress.XtraGauges.Win.Gauges.Circular.CircularGauge()
        Me.PerformanceBackground1 = New DevExpress.XtraGauges.Win.Gauges.Circular.ArcScaleBackgroundLayerComponent()
        Me.PerformanceScale = New DevExpress.XtraGauges.Win.Gauges.Circular.ArcScaleComponent()
        Me.PerformanceBackground2 = New DevExpress.XtraGauges.Win.Gauges.Circular.ArcScaleBackgroundLayerComponent()
        Me.PerformanceEffect = New DevExpress.XtraGauges.Win.Gauges.Circular.ArcScaleEffectLayerComponent()
        Me.PerformanceNeedle = New DevExpress.XtraGauges.Win.Gauges.Circular.ArcScaleNeedleComponent()
        Me.lbHDDName = New System.Windows.Forms.Label()
        Me.linearReliablity = New DevExpress.XtraGauges.Win.GaugeControl()
        Me.ReliabilityGauge = New DevExpress.XtraGauges.Win.Gauges.Linear.LinearGauge()
        Me.ReliabilityBackground = New DevExpress.XtraGauges.Win.Gauges.Linear.LinearScaleBackgroundLayerComponent()
        Me.ReliabilityScale = New DevExpress.XtraGauges.Win.Gauges.Linear.LinearScaleComponent()
        Me.ReliabilityState5 = New DevExpress.XtraGauges.Win.Gauges.Linear.LinearScaleStateIndicatorComponent()
        Me.ReliabilityState4 = New DevExpress.XtraGauges.Win.Gauges.Linear.LinearScaleStateIndicatorComponent()
        Me.ReliabilityState3 = New DevExpress.XtraGauges.Win.Gauges.Linear.LinearScaleStateIndicatorComponent()
        Me.ReliabilityState2 = New DevExpress.XtraGauges.Win.Gauges.Linear.LinearScaleStateIndicatorComponent()
        Me.ReliabilityState1 = New DevExpress.XtraGauges.Win.Gauges.Linear.LinearScaleStateIndicatorComponent()
        Me.ReliabilityState6 = New DevExpress.XtraGauges.Win.Gauges.Linear.LinearScaleStateIndicatorComponent()
        Me.ReliabilityState7 = New DevExpress.XtraGauges.Win.Gauges.Linear.LinearScaleStateIndicatorComponent()
        Me.ReliabilityState8 = New DevExpress.XtraGauges.Win.Gauges.Linear.LinearScaleStateIndicatorComponent()
        Me.ReliabilityState9 = New DevExpress.XtraGauges.Win.Gauges.Linear.LinearScaleStateIndicatorComponent()
        Me.ReliabilityState10 = New DevExpress.XtraGauges.Win.Gauges.Linear.LinearScaleStateIndicatorComponent()
        Me.linearTemperature = New DevExpress.XtraGauges.Win.GaugeControl()
        Me.TemperatureGauge = New DevExpress.XtraGauges.Win.Gauges.Linear.LinearGauge()
        Me.TemperatureBackground = New DevExpress.XtraGauges.Win.Gauges.Linear.LinearScaleBackgroundLayerComponent()
        Me.TemperatureScaleDown = New DevExpress.XtraGauges.Win.Gauges.Linear.LinearScaleComponent()
        Me.TemperatureLevel = New DevExpress.XtraGauges.Win.Gauges.Linear.LinearScaleLevelComponent()
        Me.TemperatureScaleUp = New DevExpress.XtraGauges.Win.Gauges.Linear.LinearScaleComponent()
        Me.HDDNameTextBox = New System.Windows.Forms.TextBox()
        Me.HDDNameLabel = New System.Windows.Forms.Label()
        Me.ModelLabel = New System.Windows.Forms.Label()
        Me.ModelTextBox = New System.Windows.Forms.TextBox()
        Me.VolumeLabel = New System.Windows.Forms.Label()
        Me.VolumeTextBox = New System.Windows.Forms.TextBox()
        Me.VersionOfFirmwareLabel = New System.Windows.Forms.Label()
        Me.VersionOfFirmwareTextBox = New System.Windows.Forms.TextBox()
        Me.SerialNumberLabel = New System.Windows.Forms.Label()
        Me.SerialNumberTextBox = New System.Windows.Forms.TextBox()
        Me.TransferModeLabel = New System.Windows.Forms.Label()
        Me.TransferModeTextBox = New System.Windows.Forms.TextBox()
        Me.LettersHardDrivesLabel = New System.Windows.Forms.Label()
        Me.LettersHardDrivesTextBox = New System.Windows.Forms.TextBox()
        Me.ATAATAPIVersionLabel = New System.Windows.Forms.Label()
        Me.ATAATAPIVersionTextBox = New System.Windows.Forms.TextBox()
        Me.ReadDetailsDriveTimeLabel = New System.Windows.Forms.Label()
        Me.ReadDetailsDriveTimeTextBox = New System.Windows.Forms.TextBox()
        Me.BufferSizeLabel = New System.Windows.Forms.Label()
        Me.BufferSizeTextBox = New System.Windows.Forms.TextBox()
        Me.WorkTimeLabel = New System.Windows.Forms.Label()
        Me.WorkTimeTextBox = New System.Windows.Forms.TextBox()
        Me.PossibilitiesLabel = New System.Windows.Forms.Label()
        Me.PossibilitiesTextBox = New System.Windows.Forms.TextBox()
        Me.SmartGrid = New DevExpress.XtraGrid.GridControl()
        Me.SmartGridView1 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.GID = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GName = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GCurrent = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GFetch = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GThreshold = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GWorst = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GRAW = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.CharacteristicsLabel = New System.Windows.Forms.Label()
        Me.lbHealthStatus = New System.Windows.Forms.Label()
        Me.lbTempC2 = New System.Windows.Forms.Label()
        Me.lbReliability = New System.Windows.Forms.Label()
        Me.gcMain.SuspendLayout()
        CType(Me.circularSpeedometer, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PerformanceBackground1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PerformanceScale, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PerformanceBackground2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PerformanceEffect, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PerformanceNeedle, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReliabilityGauge, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReliabilityBackground, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReliabilityScale, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReliabilityState5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReliabilityState4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReliabilityState3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReliabilityState2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReliabilityState1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReliabilityState6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReliabilityState7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReliabilityState8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReliabilityState9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReliabilityState10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TemperatureGauge, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TemperatureBackground, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TemperatureScaleDown, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TemperatureLevel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TemperatureScaleUp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SmartGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SmartGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        '_headerLabel
        '
        Me._headerLabel.Location = New System.Drawing.Point(0, 0)
        Me._headerLabel.Size = New System.Drawing.Size(856, 18)
        '
        'gcMain
        '
        Me.gcMain.BackColor = System.Drawing.Color.Transparent
        Me.gcMain.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.gcMain.Controls.Add(Me.lbPerfNum)
        Me.gcMain.Controls.Add(Me.lbTempF)
        Me.gcMain.Controls.Add(Me.lbTempC)
        Me.gcMain.Controls.Add(Me.lbTemp)
        Me.gcMain.Gauges.AddRange(New DevExpress.XtraGauges.Base.IGauge() {Me.circularSpeedometer})
        Me.gcMain.Location = New System.Drawing.Point(1, 9)
        Me.gcMain.Name = "gcMain"
        Me.gcMain.Size = New System.Drawing.Size(260, 260)
        Me.gcMain.TabIndex = 6
        '
        'lbPerfNum
        '
        Me.lbPerfNum.Location = New System.Drawing.Point(101, 183)
        Me.lbPerfNum.Name = "pcTemperature"
        Me.lbPerfNum.Size = New System.Drawing.Size(67, 17)
        Me.lbPerfNum.TabIndex = 39
        Me.lbPerfNum.Text = "0"
        Me.lbPerfNum.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbTempF
        '
        Me.lbTempF.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbTempF.Location = New System.Drawing.Point(161, 199)
        Me.lbTempF.Name = "lbTempF"
        Me.lbTempF.Size = New System.Drawing.Size(91, 13)
        Me.lbTempF.TabIndex = 10
        Me.lbTempF.Text = "0"
        Me.lbTempF.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lbTempC
        '
        Me.lbTempC.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbTempC.Location = New System.Drawing.Point(20, 199)
        Me.lbTempC.Name = "lbTempC"
        Me.lbTempC.Size = New System.Drawing.Size(74, 13)
        Me.lbTempC.TabIndex = 9
        Me.lbTempC.Text = "0"
        Me.lbTempC.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lbTemp
        '
        Me.lbTemp.AutoSize = True
        Me.lbTemp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbTemp.Location = New System.Drawing.Point(95, 59)
        Me.lbTemp.Name = "lbTemp"
        Me.lbTemp.Size = New System.Drawing.Size(67, 13)
        Me.lbTemp.TabIndex = 8
        Me.lbTemp.Text = "თემპერატურა"
        '
        'circularSpeedometer
        '
        Me.circularSpeedometer.BackgroundLayers.AddRange(New DevExpress.XtraGauges.Win.Gauges.Circular.ArcScaleBackgroundLayerComponent() {Me.PerformanceBackground1, Me.PerformanceBackground2})
        Me.circularSpeedometer.Bounds = New System.Drawing.Rectangle(6, 6, 248, 248)
        Me.circularSpeedometer.EffectLayers.AddRange(New DevExpress.XtraGauges.Win.Gauges.Circular.ArcScaleEffectLayerComponent() {Me.PerformanceEffect})
        Me.circularSpeedometer.Name = "circularSpeedometer"
        Me.circularSpeedometer.Needles.AddRange(New DevExpress.XtraGauges.Win.Gauges.Circular.ArcScaleNeedleComponent() {Me.PerformanceNeedle})
        Me.circularSpeedometer.Scales.AddRange(New DevExpress.XtraGauges.Win.Gauges.Circular.ArcScaleComponent() {Me.PerformanceScale})
        '
        'PerformanceBackground1
        '
        Me.PerformanceBackground1.ArcScale = Me.PerformanceScale
        Me.PerformanceBackground1.Name = "b1"
        Me.PerformanceBackground1.ScaleCenterPos = New DevExpress.XtraGauges.Core.Base.PointF2D(0.5!, 1.85!)
        Me.PerformanceBackground1.ShapeType = DevExpress.XtraGauges.Core.Model.BackgroundLayerShapeType.CircularHalf_Type2
        Me.PerformanceBackground1.Size = New System.Drawing.SizeF(240.0!, 98.0!)
        Me.PerformanceBackground1.ZOrder = 1000
        '
        'PerformanceScale
        '
        Me.PerformanceScale.AppearanceTickmarkText.Font = New System.Drawing.Font("Verdana", 10.0!)
        Me.PerformanceScale.Center = New DevExpress.XtraGauges.Core.Base.PointF2D(125.0!, 250.0!)
        Me.PerformanceScale.EndAngle = -49.0!
        Me.PerformanceScale.MajorTickCount = 7
        Me.PerformanceScale.MajorTickmark.FormatString = "{0:P0}"
        Me.PerformanceScale.MajorTickmark.ShapeType = DevExpress.XtraGauges.Core.Model.TickmarkShapeType.Glyph_Type9
        Me.PerformanceScale.MajorTickmark.TextOffset = 23.0!
        Me.PerformanceScale.MajorTickmark.TextOrientation = DevExpress.XtraGauges.Core.Model.LabelOrientation.TowardsCenter
        Me.PerformanceScale.MaxValue = 100.0!
        Me.PerformanceScale.MinorTickmark.ShapeType = DevExpress.XtraGauges.Core.Model.TickmarkShapeType.Glyph_Type8
        Me.PerformanceScale.Name = "Scale1"
        Me.PerformanceScale.RadiusX = 140.0!
        Me.PerformanceScale.RadiusY = 140.0!
        Me.PerformanceScale.StartAngle = -131.0!
        Me.PerformanceScale.Value = 50.0!
        '
        'PerformanceBackground2
        '
        Me.PerformanceBackground2.ArcScale = Me.PerformanceScale
        Me.PerformanceBackground2.Name = "b2"
        Me.PerformanceBackground2.ScaleCenterPos = New DevExpress.XtraGauges.Core.Base.PointF2D(0.5!, 1.76!)
        Me.PerformanceBackground2.ShapeType = DevExpress.XtraGauges.Core.Model.BackgroundLayerShapeType.CircularHalf_Type3
        Me.PerformanceBackground2.Size = New System.Drawing.SizeF(250.0!, 106.0!)
        Me.PerformanceBackground2.ZOrder = -500
        '
        'PerformanceEffect
        '
        Me.PerformanceEffect.ArcScale = Me.PerformanceScale
        Me.PerformanceEffect.Name = "e1"
        Me.PerformanceEffect.ScaleCenterPos = New DevExpress.XtraGauges.Core.Base.PointF2D(0.5!, 2.6!)
        Me.PerformanceEffect.Shader = New DevExpress.XtraGauges.Core.Drawing.OpacityShader("125, 255, 255, 255")
        Me.PerformanceEffect.ShapeType = DevExpress.XtraGauges.Core.Model.EffectLayerShapeType.CircularHalf_Type3
        Me.PerformanceEffect.Size = New System.Drawing.SizeF(236.0!, 70.0!)
        Me.PerformanceEffect.ZOrder = -1000
        '
        'PerformanceNeedle
        '
        Me.PerformanceNeedle.ArcScale = Me.PerformanceScale
        Me.PerformanceNeedle.EndOffset = -10.0!
        Me.PerformanceNeedle.Name = "n1"
        Me.PerformanceNeedle.ShapeType = DevExpress.XtraGauges.Core.Model.NeedleShapeType.Awl_Type4
        Me.PerformanceNeedle.StartOffset = 110.0!
        Me.PerformanceNeedle.ZOrder = -50
        '
        'lbHDDName
        '
        Me.lbHDDName.AutoSize = True
        Me.lbHDDName.Font = New System.Drawing.Font("Microsoft Sans Serif", 21.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lbHDDName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbHDDName.Location = New System.Drawing.Point(4, 19)
        Me.lbHDDName.Name = "lbHDDName"
        Me.lbHDDName.Size = New System.Drawing.Size(332, 33)
        Me.lbHDDName.TabIndex = 7
        Me.lbHDDName.Text = "HDD დასახელება"
        '
        'linearReliablity
        '
        Me.linearReliablity.BackColor = System.Drawing.Color.Transparent
        Me.linearReliablity.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.linearReliablity.Gauges.AddRange(New DevExpress.XtraGauges.Base.IGauge() {Me.ReliabilityGauge})
        Me.linearReliablity.Location = New System.Drawing.Point(6, 220)
        Me.linearReliablity.Name = "linearReliablity"
        Me.linearReliablity.Size = New System.Drawing.Size(102, 148)
        Me.linearReliablity.TabIndex = 8
        '
        'ReliabilityGauge
        '
        Me.ReliabilityGauge.BackgroundLayers.AddRange(New DevExpress.XtraGauges.Win.Gauges.Linear.LinearScaleBackgroundLayerComponent() {Me.ReliabilityBackground})
        Me.ReliabilityGauge.Bounds = New System.Drawing.Rectangle(6, 6, 90, 136)
        Me.ReliabilityGauge.Indicators.AddRange(New DevExpress.XtraGauges.Win.Gauges.Linear.LinearScaleStateIndicatorComponent() {Me.ReliabilityState5, Me.ReliabilityState4, Me.ReliabilityState3, Me.ReliabilityState2, Me.ReliabilityState1, Me.ReliabilityState6, Me.ReliabilityState7, Me.ReliabilityState8, Me.ReliabilityState9, Me.ReliabilityState10})
        Me.ReliabilityGauge.Name = "lgReliability"
        Me.ReliabilityGauge.Scales.AddRange(New DevExpress.XtraGauges.Win.Gauges.Linear.LinearScaleComponent() {Me.ReliabilityScale})
        '
        'ReliabilityBackground
        '
        Me.ReliabilityBackground.LinearScale = Me.ReliabilityScale
        Me.ReliabilityBackground.Name = "bg"
        Me.ReliabilityBackground.ScaleEndPos = New DevExpress.XtraGauges.Core.Base.PointF2D(0.5!, 0.1!)
        Me.ReliabilityBackground.ScaleStartPos = New DevExpress.XtraGauges.Core.Base.PointF2D(0.5!, 0.9!)
        Me.ReliabilityBackground.ShapeType = DevExpress.XtraGauges.Core.Model.BackgroundLayerShapeType.Rectangular_Type12
        Me.ReliabilityBackground.ZOrder = 1000
        '
        'ReliabilityScale
        '
        Me.ReliabilityScale.AppearanceTickmarkText.TextBrush = New DevExpress.XtraGauges.Core.Drawing.SolidBrushObject("White")
        Me.ReliabilityScale.EndPoint = New DevExpress.XtraGauges.Core.Base.PointF2D(62.5!, 225.0!)
        ScaleLabel1.AppearanceText.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold)
        ScaleLabel1.AppearanceText.TextBrush = New DevExpress.XtraGauges.Core.Drawing.SolidBrushObject("WhiteSmoke")
        ScaleLabel1.FormatString = "{0:P0}"
        ScaleLabel1.Name = "slValue"
        ScaleLabel1.Position = New DevExpress.XtraGauges.Core.Base.PointF2D(62.5!, 125.0!)
        ScaleLabel1.Size = New System.Drawing.SizeF(100.0!, 30.0!)
        ScaleLabel1.Text = ""
        ScaleLabel1.TextOrientation = DevExpress.XtraGauges.Core.Model.LabelOrientation.TowardsCenter
        Me.ReliabilityScale.Labels.AddRange(New DevExpress.XtraGauges.Core.Model.ILabel() {ScaleLabel1})
        Me.ReliabilityScale.MajorTickCount = 2
        Me.ReliabilityScale.MajorTickmark.FormatString = "{0:P0}"
        Me.ReliabilityScale.MajorTickmark.ShapeOffset = -20.0!
        Me.ReliabilityScale.MajorTickmark.ShapeType = DevExpress.XtraGauges.Core.Model.TickmarkShapeType.FanShape6
        Me.ReliabilityScale.MajorTickmark.ShowText = False
        Me.ReliabilityScale.MajorTickmark.ShowTick = False
        Me.ReliabilityScale.MajorTickmark.TextOffset = -32.0!
        Me.ReliabilityScale.MaxValue = 100.0!
        Me.ReliabilityScale.MinorTickCount = 0
        Me.ReliabilityScale.MinorTickmark.ShapeOffset = -14.0!
        Me.ReliabilityScale.MinorTickmark.ShapeType = DevExpress.XtraGauges.Core.Model.TickmarkShapeType.FanShape7
        Me.ReliabilityScale.MinorTickmark.ShowTick = False
        Me.ReliabilityScale.Name = "lsReliability"
        Me.ReliabilityScale.StartPoint = New DevExpress.XtraGauges.Core.Base.PointF2D(62.5!, 25.0!)
        Me.ReliabilityScale.Value = 85.0!
        '
        'ReliabilityState5
        '
        Me.ReliabilityState5.Center = New DevExpress.XtraGauges.Core.Base.PointF2D(62.5!, 225.0!)
        Me.ReliabilityState5.IndicatorScale = Me.ReliabilityScale
        Me.ReliabilityState5.Name = "istReli1"
        Me.ReliabilityState5.Size = New System.Drawing.SizeF(58.5702!, 18.94918!)
        ScaleIndicatorState1.IntervalLength = 100.0!
        ScaleIndicatorState1.Name = "rl1"
        ScaleIndicatorState1.ShapeType = DevExpress.XtraGauges.Core.Model.StateIndicatorShapeType.StateIndicator_Type2
        ScaleIndicatorState1.StartValue = 0.01!
        ScaleIndicatorState2.IntervalLength = 0.0!
        ScaleIndicatorState2.Name = "rl2"
        ScaleIndicatorState2.ShapeType = DevExpress.XtraGauges.Core.Model.StateIndicatorShapeType.StateIndicator_Type4
        Me.ReliabilityState5.States.AddRange(New DevExpress.XtraGauges.Core.Model.IIndicatorState() {ScaleIndicatorState1, ScaleIndicatorState2})
        Me.ReliabilityState5.ZOrder = 100
        '
        'ReliabilityState4
        '
        Me.ReliabilityState4.Center = New DevExpress.XtraGauges.Core.Base.PointF2D(62.5!, 202.7778!)
        Me.ReliabilityState4.IndicatorScale = Me.ReliabilityScale
        Me.ReliabilityState4.Name = "istReli2"
        Me.ReliabilityState4.Size = New System.Drawing.SizeF(58.5702!, 18.94918!)
        ScaleIndicatorState3.IntervalLength = 90.0!
        ScaleIndicatorState3.Name = "rl3"
        ScaleIndicatorState3.ShapeType = DevExpress.XtraGauges.Core.Model.StateIndicatorShapeType.StateIndicator_Type2
        ScaleIndicatorState3.StartValue = 10.0!
        ScaleIndicatorState4.IntervalLength = 10.0!
        ScaleIndicatorState4.Name = "rl4"
        ScaleIndicatorState4.ShapeType = DevExpress.XtraGauges.Core.Model.StateIndicatorShapeType.StateIndicator_Type4
        Me.ReliabilityState4.States.AddRange(New DevExpress.XtraGauges.Core.Model.IIndicatorState() {ScaleIndicatorState3, ScaleIndicatorState4})
        Me.ReliabilityState4.ZOrder = 99
        '
        'ReliabilityState3
        '
        Me.ReliabilityState3.Center = New DevExpress.XtraGauges.Core.Base.PointF2D(62.5!, 180.5556!)
        Me.ReliabilityState3.IndicatorScale = Me.ReliabilityScale
        Me.ReliabilityState3.Name = "istReli3"
        Me.ReliabilityState3.Size = New System.Drawing.SizeF(58.5702!, 18.94918!)
        ScaleIndicatorState5.IntervalLength = 80.0!
        ScaleIndicatorState5.Name = "rl5"
        ScaleIndicatorState5.ShapeType = DevExpress.XtraGauges.Core.Model.StateIndicatorShapeType.StateIndicator_Type2
        ScaleIndicatorState5.StartValue = 20.0!
        ScaleIndicatorState6.IntervalLength = 20.0!
        ScaleIndicatorState6.Name = "rl6"
        ScaleIndicatorState6.ShapeType = DevExpress.XtraGauges.Core.Model.StateIndicatorShapeType.StateIndicator_Type4
        Me.ReliabilityState3.States.AddRange(New DevExpress.XtraGauges.Core.Model.IIndicatorState() {ScaleIndicatorState5, ScaleIndicatorState6})
        Me.ReliabilityState3.ZOrder = 98
        '
        'ReliabilityState2
        '
        Me.ReliabilityState2.Center = New DevExpress.XtraGauges.Core.Base.PointF2D(62.5!, 158.3333!)
        Me.ReliabilityState2.IndicatorScale = Me.ReliabilityScale
        Me.ReliabilityState2.Name = "istReli4"
        Me.ReliabilityState2.Size = New System.Drawing.SizeF(58.5702!, 18.94918!)
        ScaleIndicatorState7.IntervalLength = 70.0!
        ScaleIndicatorState7.Name = "rl7"
        ScaleIndicatorState7.ShapeType = DevExpress.XtraGauges.Core.Model.StateIndicatorShapeType.StateIndicator_Type8
        ScaleIndicatorState7.StartValue = 30.0!
        ScaleIndicatorState8.IntervalLength = 30.0!
        ScaleIndicatorState8.Name = "rl8"
        ScaleIndicatorState8.ShapeType = DevExpress.XtraGauges.Core.Model.StateIndicatorShapeType.StateIndicator_Type4
        Me.ReliabilityState2.States.AddRange(New DevExpress.XtraGauges.Core.Model.IIndicatorState() {ScaleIndicatorState7, ScaleIndicatorState8})
        Me.ReliabilityState2.ZOrder = 97
        '
        'ReliabilityState1
        '
        Me.ReliabilityState1.Center = New DevExpress.XtraGauges.Core.Base.PointF2D(62.5!, 136.1111!)
        Me.ReliabilityState1.IndicatorScale = Me.ReliabilityScale
        Me.ReliabilityState1.Name = "istReli5"
        Me.ReliabilityState1.Size = New System.Drawing.SizeF(58.5702!, 18.94918!)
        ScaleIndicatorState9.IntervalLength = 60.0!
        ScaleIndicatorState9.Name = "rl9"
        ScaleIndicatorState9.ShapeType = DevExpress.XtraGauges.Core.Model.StateIndicatorShapeType.StateIndicator_Type8
        ScaleIndicatorState9.StartValue = 40.0!
        ScaleIndicatorState10.IntervalLength = 40.0!
        ScaleIndicatorState10.Name = "rl10"
        ScaleIndicatorState10.ShapeType = DevExpress.XtraGauges.Core.Model.StateIndicatorShapeType.StateIndicator_Type4
        Me.ReliabilityState1.States.AddRange(New DevExpress.XtraGauges.Core.Model.IIndicatorState() {ScaleIndicatorState9, ScaleIndicatorState10})
        Me.ReliabilityState1.ZOrder = 96
        '
        'ReliabilityState6
        '
        Me.ReliabilityState6.Center = New DevExpress.XtraGauges.Core.Base.PointF2D(62.5!, 113.8889!)
        Me.ReliabilityState6.IndicatorScale = Me.ReliabilityScale
        Me.ReliabilityState6.Name = "istReli6"
        Me.ReliabilityState6.Size = New System.Drawing.SizeF(58.5702!, 18.94918!)
        ScaleIndicatorState11.IntervalLength = 50.0!
        ScaleIndicatorState11.Name = "rl11"
        ScaleIndicatorState11.ShapeType = DevExpress.XtraGauges.Core.Model.StateIndicatorShapeType.StateIndicator_Type8
        ScaleIndicatorState11.StartValue = 50.0!
        ScaleIndicatorState12.IntervalLength = 50.0!
        ScaleIndicatorState12.Name = "rl12"
        ScaleIndicatorState12.ShapeType = DevExpress.XtraGauges.Core.Model.StateIndicatorShapeType.StateIndicator_Type4
        Me.ReliabilityState6.States.AddRange(New DevExpress.XtraGauges.Core.Model.IIndicatorState() {ScaleIndicatorState11, ScaleIndicatorState12})
        Me.ReliabilityState6.ZOrder = 95
        '
        'ReliabilityState7
        '
        Me.ReliabilityState7.Center = New DevExpress.XtraGauges.Core.Base.PointF2D(62.5!, 91.66667!)
        Me.ReliabilityState7.IndicatorScale = Me.ReliabilityScale
        Me.ReliabilityState7.Name = "istReli7"
        Me.ReliabilityState7.Size = New System.Drawing.SizeF(58.5702!, 18.94918!)
        ScaleIndicatorState13.IntervalLength = 40.0!
        ScaleIndicatorState13.Name = "rl13"
        ScaleIndicatorState13.ShapeType = DevExpress.XtraGauges.Core.Model.StateIndicatorShapeType.StateIndicator_Type5
        ScaleIndicatorState13.StartValue = 60.0!
        ScaleIndicatorState14.IntervalLength = 60.0!
        ScaleIndicatorState14.Name = "rl14"
        ScaleIndicatorState14.ShapeType = DevExpress.XtraGauges.Core.Model.StateIndicatorShapeType.StateIndicator_Type4
        Me.ReliabilityState7.States.AddRange(New DevExpress.XtraGauges.Core.Model.IIndicatorState() {ScaleIndicatorState13, ScaleIndicatorState14})
        Me.ReliabilityState7.ZOrder = 94
        '
        'ReliabilityState8
        '
        Me.ReliabilityState8.Center = New DevExpress.XtraGauges.Core.Base.PointF2D(62.5!, 69.44444!)
        Me.ReliabilityState8.IndicatorScale = Me.ReliabilityScale
        Me.ReliabilityState8.Name = "istReli8"
        Me.ReliabilityState8.Size = New System.Drawing.SizeF(58.5702!, 18.94918!)
        ScaleIndicatorState15.IntervalLength = 30.0!
        ScaleIndicatorState15.Name = "rl15"
        ScaleIndicatorState15.ShapeType = DevExpress.XtraGauges.Core.Model.StateIndicatorShapeType.StateIndicator_Type5
        ScaleIndicatorState15.StartValue = 70.0!
        ScaleIndicatorState16.IntervalLength = 70.0!
        ScaleIndicatorState16.Name = "rl16"
        ScaleIndicatorState16.ShapeType = DevExpress.XtraGauges.Core.Model.StateIndicatorShapeType.StateIndicator_Type4
        Me.ReliabilityState8.States.AddRange(New DevExpress.XtraGauges.Core.Model.IIndicatorState() {ScaleIndicatorState15, ScaleIndicatorState16})
        Me.ReliabilityState8.ZOrder = 93
        '
        'ReliabilityState9
        '
        Me.ReliabilityState9.Center = New DevExpress.XtraGauges.Core.Base.PointF2D(62.5!, 47.22222!)
        Me.ReliabilityState9.IndicatorScale = Me.ReliabilityScale
        Me.ReliabilityState9.Name = "istReli9"
        Me.ReliabilityState9.Size = New System.Drawing.SizeF(58.5702!, 18.94918!)
        ScaleIndicatorState17.IntervalLength = 20.0!
        ScaleIndicatorState17.Name = "rl17"
        ScaleIndicatorState17.ShapeType = DevExpress.XtraGauges.Core.Model.StateIndicatorShapeType.StateIndicator_Type5
        ScaleIndicatorState17.StartValue = 80.0!
        ScaleIndicatorState18.IntervalLength = 80.0!
        ScaleIndicatorState18.Name = "rl18"
        ScaleIndicatorState18.ShapeType = DevExpress.XtraGauges.Core.Model.StateIndicatorShapeType.StateIndicator_Type4
        Me.ReliabilityState9.States.AddRange(New DevExpress.XtraGauges.Core.Model.IIndicatorState() {ScaleIndicatorState17, ScaleIndicatorState18})
        Me.ReliabilityState9.ZOrder = 92
        '
        'ReliabilityState10
        '
        Me.ReliabilityState10.Center = New DevExpress.XtraGauges.Core.Base.PointF2D(62.5!, 25.0!)
        Me.ReliabilityState10.IndicatorScale = Me.ReliabilityScale
        Me.ReliabilityState10.Name = "istReli10"
        Me.ReliabilityState10.Size = New System.Drawing.SizeF(58.5702!, 18.94918!)
        ScaleIndicatorState19.IntervalLength = 10.0!
        ScaleIndicatorState19.Name = "rl19"
        ScaleIndicatorState19.ShapeType = DevExpress.XtraGauges.Core.Model.StateIndicatorShapeType.StateIndicator_Type5
        ScaleIndicatorState19.StartValue = 90.0!
        ScaleIndicatorState20.IntervalLength = 90.0!
        ScaleIndicatorState20.Name = "rl20"
        ScaleIndicatorState20.ShapeType = DevExpress.XtraGauges.Core.Model.StateIndicatorShapeType.StateIndicator_Type4
        Me.ReliabilityState10.States.AddRange(New DevExpress.XtraGauges.Core.Model.IIndicatorState() {ScaleIndicatorState19, ScaleIndicatorState20})
        Me.ReliabilityState10.ZOrder = 91
        '
        'linearTemperature
        '
        Me.linearTemperature.AutoLayout = False
        Me.linearTemperature.BackColor = System.Drawing.Color.Transparent
        Me.linearTemperature.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.linearTemperature.Gauges.AddRange(New DevExpress.XtraGauges.Base.IGauge() {Me.TemperatureGauge})
        Me.linearTemperature.Location = New System.Drawing.Point(155, 220)
        Me.linearTemperature.Name = "linearTemperature"
        Me.linearTemperature.Size = New System.Drawing.Size(102, 148)
        Me.linearTemperature.TabIndex = 9
        '
        'TemperatureGauge
        '
        Me.TemperatureGauge.BackgroundLayers.AddRange(New DevExpress.XtraGauges.Win.Gauges.Linear.LinearScaleBackgroundLayerComponent() {Me.TemperatureBackground})
        Me.TemperatureGauge.Bounds = New System.Drawing.Rectangle(6, 6, 90, 140)
        Me.TemperatureGauge.Levels.AddRange(New DevExpress.XtraGauges.Win.Gauges.Linear.LinearScaleLevelComponent() {Me.TemperatureLevel})
        Me.TemperatureGauge.Name = "lgTemperature"
        Me.TemperatureGauge.Scales.AddRange(New DevExpress.XtraGauges.Win.Gauges.Linear.LinearScaleComponent() {Me.TemperatureScaleDown, Me.TemperatureScaleUp})
        '
        'TemperatureBackground
        '
        Me.TemperatureBackground.LinearScale = Me.TemperatureScaleDown
        Me.TemperatureBackground.Name = "bg"
        Me.TemperatureBackground.ScaleEndPos = New DevExpress.XtraGauges.Core.Base.PointF2D(0.5075!, 0.08!)
        Me.TemperatureBackground.ScaleStartPos = New DevExpress.XtraGauges.Core.Base.PointF2D(0.5075!, 0.92!)
        Me.TemperatureBackground.ShapeType = DevExpress.XtraGauges.Core.Model.BackgroundLayerShapeType.Rectangular_Type9
        Me.TemperatureBackground.ZOrder = 1000
        '
        'TemperatureScaleDown
        '
        Me.TemperatureScaleDown.AppearanceTickmarkText.TextBrush = New DevExpress.XtraGauges.Core.Drawing.SolidBrushObject("Red")
        Me.TemperatureScaleDown.EndPoint = New DevExpress.XtraGauges.Core.Base.PointF2D(62.5!, 20.0!)
        Me.TemperatureScaleDown.MajorTickCount = 6
        Me.TemperatureScaleDown.MajorTickmark.FormatString = "{0:P0}"
        Me.TemperatureScaleDown.MajorTickmark.ShapeOffset = 6.0!
        Me.TemperatureScaleDown.MajorTickmark.ShapeType = DevExpress.XtraGauges.Core.Model.TickmarkShapeType.FanShape16
        Me.TemperatureScaleDown.MajorTickmark.TextOffset = 35.0!
        Me.TemperatureScaleDown.MaxValue = 212.0!
        Me.TemperatureScaleDown.MinorTickCount = 4
        Me.TemperatureScaleDown.MinorTickmark.ShapeOffset = 6.0!
        Me.TemperatureScaleDown.MinorTickmark.ShapeType = DevExpress.XtraGauges.Core.Model.TickmarkShapeType.FanShape15
        Me.TemperatureScaleDown.MinValue = 32.0!
        Me.TemperatureScaleDown.Name = "lsTemperature1"
        Me.TemperatureScaleDown.StartPoint = New DevExpress.XtraGauges.Core.Base.PointF2D(62.5!, 230.0!)
        Me.TemperatureScaleDown.Value = 32.0!
        '
        'TemperatureLevel
        '
        Me.TemperatureLevel.LinearScale = Me.TemperatureScaleUp
        Me.TemperatureLevel.Name = "ScaleLabel"
        Me.TemperatureLevel.ShapeType = DevExpress.XtraGauges.Core.Model.LevelShapeSetType.Bar_Type1
        Me.TemperatureLevel.ZOrder = -50
        '
        'TemperatureScaleUp
        '
        Me.TemperatureScaleUp.AppearanceTickmarkText.TextBrush = New DevExpress.XtraGauges.Core.Drawing.SolidBrushObject("Red")
        Me.TemperatureScaleUp.EndPoint = New DevExpress.XtraGauges.Core.Base.PointF2D(62.5!, 20.0!)
        Me.TemperatureScaleUp.MajorTickCount = 6
        Me.TemperatureScaleUp.MajorTickmark.FormatString = "{0:P0}"
        Me.TemperatureScaleUp.MajorTickmark.ShapeOffset = -18.0!
        Me.TemperatureScaleUp.MajorTickmark.ShapeType = DevExpress.XtraGauges.Core.Model.TickmarkShapeType.FanShape17
        Me.TemperatureScaleUp.MajorTickmark.TextOffset = -32.0!
        Me.TemperatureScaleUp.MaxValue = 100.0!
        Me.TemperatureScaleUp.MinorTickCount = 4
        Me.TemperatureScaleUp.MinorTickmark.ShapeOffset = -12.0!
        Me.TemperatureScaleUp.MinorTickmark.ShapeType = DevExpress.XtraGauges.Core.Model.TickmarkShapeType.FanShape18
        Me.TemperatureScaleUp.Name = "lsTemperature"
        Me.TemperatureScaleUp.StartPoint = New DevExpress.XtraGauges.Core.Base.PointF2D(62.5!, 230.0!)
        Me.TemperatureScaleUp.Value = 30.0!
        '
        'HDDNameTextBox
        '
        Me.HDDNameTextBox.Location = New System.Drawing.Point(359, 57)
        Me.HDDNameTextBox.Name = "HDDNameTextBox"
        Me.HDDNameTextBox.ReadOnly = True
        Me.HDDNameTextBox.Size = New System.Drawing.Size(193, 20)
        Me.HDDNameTextBox.TabIndex = 10
        Me.HDDNameTextBox.Text = "123123"
        Me.HDDNameTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'HDDNameLabel
        '
        Me.HDDNameLabel.Location = New System.Drawing.Point(267, 57)
        Me.HDDNameLabel.Name = "HDDNameLabel"
        Me.HDDNameLabel.Size = New System.Drawing.Size(86, 20)
        Me.HDDNameLabel.TabIndex = 11
        Me.HDDNameLabel.Text = "დასახელება"
        Me.HDDNameLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ModelLabel
        '
        Me.ModelLabel.Location = New System.Drawing.Point(267, 83)
        Me.ModelLabel.Name = "ModelLabel"
        Me.ModelLabel.Size = New System.Drawing.Size(86, 20)
        Me.ModelLabel.TabIndex = 13
        Me.ModelLabel.Text = "მოდელი"
        Me.ModelLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ModelTextBox
        '
        Me.ModelTextBox.Location = New System.Drawing.Point(359, 83)
        Me.ModelTextBox.Name = "ModelTextBox"
        Me.ModelTextBox.ReadOnly = True
        Me.ModelTextBox.Size = New System.Drawing.Size(193, 20)
        Me.ModelTextBox.TabIndex = 12
        Me.ModelTextBox.Text = "123123"
        Me.ModelTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'VolumeLabel
        '
        Me.VolumeLabel.Location = New System.Drawing.Point(267, 109)
        Me.VolumeLabel.Name = "VolumeLabel"
        Me.VolumeLabel.Size = New System.Drawing.Size(86, 20)
        Me.VolumeLabel.TabIndex = 15
        Me.VolumeLabel.Text = "ზომა"
        Me.VolumeLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'VolumeTextBox
        '
        Me.VolumeTextBox.Location = New System.Drawing.Point(359, 109)
        Me.VolumeTextBox.Name = "VolumeTextBox"
        Me.VolumeTextBox.ReadOnly = True
        Me.VolumeTextBox.Size = New System.Drawing.Size(193, 20)
        Me.VolumeTextBox.TabIndex = 14
        Me.VolumeTextBox.Text = "123123"
        Me.VolumeTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'VersionOfFirmwareLabel
        '
        Me.VersionOfFirmwareLabel.Location = New System.Drawing.Point(267, 135)
        Me.VersionOfFirmwareLabel.Name = "VersionOfFirmwareLabel"
        Me.VersionOfFirmwareLabel.Size = New System.Drawing.Size(86, 20)
        Me.VersionOfFirmwareLabel.TabIndex = 17
        Me.VersionOfFirmwareLabel.Text = "firmware-ის ვერსია"
        Me.VersionOfFirmwareLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'VersionOfFirmwareTextBox
        '
        Me.VersionOfFirmwareTextBox.Location = New System.Drawing.Point(359, 135)
        Me.VersionOfFirmwareTextBox.Name = "VersionOfFirmwareTextBox"
        Me.VersionOfFirmwareTextBox.ReadOnly = True
        Me.VersionOfFirmwareTextBox.Size = New System.Drawing.Size(193, 20)
        Me.VersionOfFirmwareTextBox.TabIndex = 16
        Me.VersionOfFirmwareTextBox.Text = "123123"
        Me.VersionOfFirmwareTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'SerialNumberLabel
        '
        Me.SerialNumberLabel.Location = New System.Drawing.Point(267, 161)
        Me.SerialNumberLabel.Name = "SerialNumberLabel"
        Me.SerialNumberLabel.Size = New System.Drawing.Size(86, 20)
        Me.SerialNumberLabel.TabIndex = 19
        Me.SerialNumberLabel.Text = "სერიული"
        Me.SerialNumberLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'SerialNumberTextBox
        '
        Me.SerialNumberTextBox.Location = New System.Drawing.Point(359, 161)
        Me.SerialNumberTextBox.Name = "SerialNumberTextBox"
        Me.SerialNumberTextBox.ReadOnly = True
        Me.SerialNumberTextBox.Size = New System.Drawing.Size(193, 20)
        Me.SerialNumberTextBox.TabIndex = 18
        Me.SerialNumberTextBox.Text = "123123"
        Me.SerialNumberTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TransferModeLabel
        '
        Me.TransferModeLabel.Location = New System.Drawing.Point(267, 187)
        Me.TransferModeLabel.Name = "TransferModeLabel"
        Me.TransferModeLabel.Size = New System.Drawing.Size(86, 20)
        Me.TransferModeLabel.TabIndex = 21
        Me.TransferModeLabel.Text = "ტრანსფერ რეჟიმი"
        Me.TransferModeLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TransferModeTextBox
        '
        Me.TransferModeTextBox.Location = New System.Drawing.Point(359, 187)
        Me.TransferModeTextBox.Name = "TransferModeTextBox"
        Me.TransferModeTextBox.ReadOnly = True
        Me.TransferModeTextBox.Size = New System.Drawing.Size(193, 20)
        Me.TransferModeTextBox.TabIndex = 20
        Me.TransferModeTextBox.Text = "123123"
        Me.TransferModeTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LettersHardDrivesLabel
        '
        Me.LettersHardDrivesLabel.Location = New System.Drawing.Point(267, 213)
        Me.LettersHardDrivesLabel.Name = "LettersHardDrivesLabel"
        Me.LettersHardDrivesLabel.Size = New System.Drawing.Size(86, 20)
        Me.LettersHardDrivesLabel.TabIndex = 23
        Me.LettersHardDrivesLabel.Text = "დისკების ასოები"
        Me.LettersHardDrivesLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LettersHardDrivesTextBox
        '
        Me.LettersHardDrivesTextBox.Location = New System.Drawing.Point(359, 213)
        Me.LettersHardDrivesTextBox.Name = "LettersHardDrivesTextBox"
        Me.LettersHardDrivesTextBox.ReadOnly = True
        Me.LettersHardDrivesTextBox.Size = New System.Drawing.Size(193, 20)
        Me.LettersHardDrivesTextBox.TabIndex = 22
        Me.LettersHardDrivesTextBox.Text = "QWEERR3069"
        Me.LettersHardDrivesTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ATAATAPIVersionLabel
        '
        Me.ATAATAPIVersionLabel.Location = New System.Drawing.Point(267, 239)
        Me.ATAATAPIVersionLabel.Name = "ATAATAPIVersionLabel"
        Me.ATAATAPIVersionLabel.Size = New System.Drawing.Size(86, 20)
        Me.ATAATAPIVersionLabel.TabIndex = 25
        Me.ATAATAPIVersionLabel.Text = "ATA/ATAPI ვერსია"
        Me.ATAATAPIVersionLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ATAATAPIVersionTextBox
        '
        Me.ATAATAPIVersionTextBox.Location = New System.Drawing.Point(359, 239)
        Me.ATAATAPIVersionTextBox.Name = "ATAATAPIVersionTextBox"
        Me.ATAATAPIVersionTextBox.ReadOnly = True
        Me.ATAATAPIVersionTextBox.Size = New System.Drawing.Size(193, 20)
        Me.ATAATAPIVersionTextBox.TabIndex = 24
        Me.ATAATAPIVersionTextBox.Text = "123123"
        Me.ATAATAPIVersionTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ReadDetailsDriveTimeLabel
        '
        Me.ReadDetailsDriveTimeLabel.Location = New System.Drawing.Point(267, 265)
        Me.ReadDetailsDriveTimeLabel.Name = "ReadDetailsDriveTimeLabel"
        Me.ReadDetailsDriveTimeLabel.Size = New System.Drawing.Size(86, 20)
        Me.ReadDetailsDriveTimeLabel.TabIndex = 27
        Me.ReadDetailsDriveTimeLabel.Text = "წაკითხული დრო"
        Me.ReadDetailsDriveTimeLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ReadDetailsDriveTimeTextBox
        '
        Me.ReadDetailsDriveTimeTextBox.Location = New System.Drawing.Point(359, 265)
        Me.ReadDetailsDriveTimeTextBox.Name = "ReadDetailsDriveTimeTextBox"
        Me.ReadDetailsDriveTimeTextBox.ReadOnly = True
        Me.ReadDetailsDriveTimeTextBox.Size = New System.Drawing.Size(193, 20)
        Me.ReadDetailsDriveTimeTextBox.TabIndex = 26
        Me.ReadDetailsDriveTimeTextBox.Text = "123123"
        Me.ReadDetailsDriveTimeTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'BufferSizeLabel
        '
        Me.BufferSizeLabel.Location = New System.Drawing.Point(267, 291)
        Me.BufferSizeLabel.Name = "BufferSizeLabel"
        Me.BufferSizeLabel.Size = New System.Drawing.Size(86, 20)
        Me.BufferSizeLabel.TabIndex = 29
        Me.BufferSizeLabel.Text = "ბუფერის ზომა"
        Me.BufferSizeLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'BufferSizeTextBox
        '
        Me.BufferSizeTextBox.Location = New System.Drawing.Point(359, 291)
        Me.BufferSizeTextBox.Name = "BufferSizeTextBox"
        Me.BufferSizeTextBox.ReadOnly = True
        Me.BufferSizeTextBox.Size = New System.Drawing.Size(193, 20)
        Me.BufferSizeTextBox.TabIndex = 28
        Me.BufferSizeTextBox.Text = "12312311"
        Me.BufferSizeTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'WorkTimeLabel
        '
        Me.WorkTimeLabel.Location = New System.Drawing.Point(267, 317)
        Me.WorkTimeLabel.Name = "WorkTimeLabel"
        Me.WorkTimeLabel.Size = New System.Drawing.Size(86, 20)
        Me.WorkTimeLabel.TabIndex = 31
        Me.WorkTimeLabel.Text = "სამუშაო დრო"
        Me.WorkTimeLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'WorkTimeTextBox
        '
        Me.WorkTimeTextBox.Location = New System.Drawing.Point(359, 317)
        Me.WorkTimeTextBox.Name = "WorkTimeTextBox"
        Me.WorkTimeTextBox.ReadOnly = True
        Me.WorkTimeTextBox.Size = New System.Drawing.Size(193, 20)
        Me.WorkTimeTextBox.TabIndex = 30
        Me.WorkTimeTextBox.Text = "123123"
        Me.WorkTimeTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'PossibilitiesLabel
        '
        Me.PossibilitiesLabel.Location = New System.Drawing.Point(267, 343)
        Me.PossibilitiesLabel.Name = "PossibilitiesTextBox"
        Me.PossibilitiesLabel.Size = New System.Drawing.Size(86, 20)
        Me.PossibilitiesLabel.TabIndex = 33
        Me.PossibilitiesLabel.Text = "შესაძლებლობები"
        Me.PossibilitiesLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PossibilitiesTextBox
        '
        Me.PossibilitiesTextBox.Location = New System.Drawing.Point(359, 343)
        Me.PossibilitiesTextBox.Name = "textBox21"
        Me.PossibilitiesTextBox.ReadOnly = True
        Me.PossibilitiesTextBox.Size = New System.Drawing.Size(193, 20)
        Me.PossibilitiesTextBox.TabIndex = 32
        Me.PossibilitiesTextBox.Text = "S.M.A.R.T"
        Me.PossibilitiesTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'SmartGrid
        '
        Me.SmartGrid.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.SmartGrid.Location = New System.Drawing.Point(558, 57)
        Me.SmartGrid.MainView = Me.SmartGridView1
        Me.SmartGrid.Name = "dataGrid1"
        Me.SmartGrid.Size = New System.Drawing.Size(295, 381)
        Me.SmartGrid.TabIndex = 34
        Me.SmartGrid.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.SmartGridView1})
        AddHandler Me.SmartGrid.Click, AddressOf Me.SmartGrid_Click
        AddHandler Me.SmartGrid.KeyPress, AddressOf Me.SmartGrid_KeyPress
        '
        'SmartGridView1
        '
        Me.SmartGridView1.Appearance.ColumnFilterButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.SmartGridView1.Appearance.ColumnFilterButton.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(132, Byte), Integer), CType(CType(171, Byte), Integer), CType(CType(228, Byte), Integer))
        Me.SmartGridView1.Appearance.ColumnFilterButton.BorderColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.SmartGridView1.Appearance.ColumnFilterButton.ForeColor = System.Drawing.Color.Black
        Me.SmartGridView1.Appearance.ColumnFilterButton.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.SmartGridView1.Appearance.ColumnFilterButton.Options.UseBackColor = True
        Me.SmartGridView1.Appearance.ColumnFilterButton.Options.UseBorderColor = True
        Me.SmartGridView1.Appearance.ColumnFilterButton.Options.UseForeColor = True
        Me.SmartGridView1.Appearance.ColumnFilterButtonActive.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(251, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.SmartGridView1.Appearance.ColumnFilterButtonActive.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(154, Byte), Integer), CType(CType(190, Byte), Integer), CType(CType(243, Byte), Integer))
        Me.SmartGridView1.Appearance.ColumnFilterButtonActive.BorderColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(251, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.SmartGridView1.Appearance.ColumnFilterButtonActive.ForeColor = System.Drawing.Color.Black
        Me.SmartGridView1.Appearance.ColumnFilterButtonActive.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.SmartGridView1.Appearance.ColumnFilterButtonActive.Options.UseBackColor = True
        Me.SmartGridView1.Appearance.ColumnFilterButtonActive.Options.UseBorderColor = True
        Me.SmartGridView1.Appearance.ColumnFilterButtonActive.Options.UseForeColor = True
        Me.SmartGridView1.Appearance.Empty.BackColor = System.Drawing.Color.White
        Me.SmartGridView1.Appearance.Empty.Options.UseBackColor = True
        Me.SmartGridView1.Appearance.EvenRow.BackColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.SmartGridView1.Appearance.EvenRow.ForeColor = System.Drawing.Color.Black
        Me.SmartGridView1.Appearance.EvenRow.Options.UseBackColor = True
        Me.SmartGridView1.Appearance.EvenRow.Options.UseForeColor = True
        Me.SmartGridView1.Appearance.FilterCloseButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.SmartGridView1.Appearance.FilterCloseButton.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(132, Byte), Integer), CType(CType(171, Byte), Integer), CType(CType(228, Byte), Integer))
        Me.SmartGridView1.Appearance.FilterCloseButton.BorderColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.SmartGridView1.Appearance.FilterCloseButton.ForeColor = System.Drawing.Color.Black
        Me.SmartGridView1.Appearance.FilterCloseButton.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.SmartGridView1.Appearance.FilterCloseButton.Options.UseBackColor = True
        Me.SmartGridView1.Appearance.FilterCloseButton.Options.UseBorderColor = True
        Me.SmartGridView1.Appearance.FilterCloseButton.Options.UseForeColor = True
        Me.SmartGridView1.Appearance.FilterPanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(62, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(185, Byte), Integer))
        Me.SmartGridView1.Appearance.FilterPanel.ForeColor = System.Drawing.Color.White
        Me.SmartGridView1.Appearance.FilterPanel.Options.UseBackColor = True
        Me.SmartGridView1.Appearance.FilterPanel.Options.UseForeColor = True
        Me.SmartGridView1.Appearance.FixedLine.BackColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(97, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.SmartGridView1.Appearance.FixedLine.Options.UseBackColor = True
        Me.SmartGridView1.Appearance.FocusedCell.BackColor = System.Drawing.Color.White
        Me.SmartGridView1.Appearance.FocusedCell.ForeColor = System.Drawing.Color.Black
        Me.SmartGridView1.Appearance.FocusedCell.Options.UseBackColor = True
        Me.SmartGridView1.Appearance.FocusedCell.Options.UseForeColor = True
        Me.SmartGridView1.Appearance.FocusedRow.BackColor = System.Drawing.Color.FromArgb(CType(CType(49, Byte), Integer), CType(CType(106, Byte), Integer), CType(CType(197, Byte), Integer))
        Me.SmartGridView1.Appearance.FocusedRow.ForeColor = System.Drawing.Color.White
        Me.SmartGridView1.Appearance.FocusedRow.Options.UseBackColor = True
        Me.SmartGridView1.Appearance.FocusedRow.Options.UseForeColor = True
        Me.SmartGridView1.Appearance.FooterPanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.SmartGridView1.Appearance.FooterPanel.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(132, Byte), Integer), CType(CType(171, Byte), Integer), CType(CType(228, Byte), Integer))
        Me.SmartGridView1.Appearance.FooterPanel.BorderColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.SmartGridView1.Appearance.FooterPanel.ForeColor = System.Drawing.Color.Black
        Me.SmartGridView1.Appearance.FooterPanel.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.SmartGridView1.Appearance.FooterPanel.Options.UseBackColor = True
        Me.SmartGridView1.Appearance.FooterPanel.Options.UseBorderColor = True
        Me.SmartGridView1.Appearance.FooterPanel.Options.UseForeColor = True
        Me.SmartGridView1.Appearance.GroupButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(193, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.SmartGridView1.Appearance.GroupButton.BorderColor = System.Drawing.Color.FromArgb(CType(CType(193, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.SmartGridView1.Appearance.GroupButton.ForeColor = System.Drawing.Color.Black
        Me.SmartGridView1.Appearance.GroupButton.Options.UseBackColor = True
        Me.SmartGridView1.Appearance.GroupButton.Options.UseBorderColor = True
        Me.SmartGridView1.Appearance.GroupButton.Options.UseForeColor = True
        Me.SmartGridView1.Appearance.GroupFooter.BackColor = System.Drawing.Color.FromArgb(CType(CType(193, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.SmartGridView1.Appearance.GroupFooter.BorderColor = System.Drawing.Color.FromArgb(CType(CType(193, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.SmartGridView1.Appearance.GroupFooter.ForeColor = System.Drawing.Color.Black
        Me.SmartGridView1.Appearance.GroupFooter.Options.UseBackColor = True
        Me.SmartGridView1.Appearance.GroupFooter.Options.UseBorderColor = True
        Me.SmartGridView1.Appearance.GroupFooter.Options.UseForeColor = True
        Me.SmartGridView1.Appearance.GroupPanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(62, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(185, Byte), Integer))
        Me.SmartGridView1.Appearance.GroupPanel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.SmartGridView1.Appearance.GroupPanel.Options.UseBackColor = True
        Me.SmartGridView1.Appearance.GroupPanel.Options.UseForeColor = True
        Me.SmartGridView1.Appearance.GroupRow.BackColor = System.Drawing.Color.FromArgb(CType(CType(193, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.SmartGridView1.Appearance.GroupRow.BorderColor = System.Drawing.Color.FromArgb(CType(CType(193, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.SmartGridView1.Appearance.GroupRow.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.SmartGridView1.Appearance.GroupRow.ForeColor = System.Drawing.Color.Black
        Me.SmartGridView1.Appearance.GroupRow.Options.UseBackColor = True
        Me.SmartGridView1.Appearance.GroupRow.Options.UseBorderColor = True
        Me.SmartGridView1.Appearance.GroupRow.Options.UseFont = True
        Me.SmartGridView1.Appearance.GroupRow.Options.UseForeColor = True
        Me.SmartGridView1.Appearance.HeaderPanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.SmartGridView1.Appearance.HeaderPanel.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(132, Byte), Integer), CType(CType(171, Byte), Integer), CType(CType(228, Byte), Integer))
        Me.SmartGridView1.Appearance.HeaderPanel.BorderColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.SmartGridView1.Appearance.HeaderPanel.ForeColor = System.Drawing.Color.Black
        Me.SmartGridView1.Appearance.HeaderPanel.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.SmartGridView1.Appearance.HeaderPanel.Options.UseBackColor = True
        Me.SmartGridView1.Appearance.HeaderPanel.Options.UseBorderColor = True
        Me.SmartGridView1.Appearance.HeaderPanel.Options.UseForeColor = True
        Me.SmartGridView1.Appearance.HideSelectionRow.BackColor = System.Drawing.Color.FromArgb(CType(CType(106, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(228, Byte), Integer))
        Me.SmartGridView1.Appearance.HideSelectionRow.ForeColor = System.Drawing.Color.FromArgb(CType(CType(208, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.SmartGridView1.Appearance.HideSelectionRow.Options.UseBackColor = True
        Me.SmartGridView1.Appearance.HideSelectionRow.Options.UseForeColor = True
        Me.SmartGridView1.Appearance.HorzLine.BackColor = System.Drawing.Color.FromArgb(CType(CType(99, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(196, Byte), Integer))
        Me.SmartGridView1.Appearance.HorzLine.Options.UseBackColor = True
        Me.SmartGridView1.Appearance.OddRow.BackColor = System.Drawing.Color.White
        Me.SmartGridView1.Appearance.OddRow.ForeColor = System.Drawing.Color.Black
        Me.SmartGridView1.Appearance.OddRow.Options.UseBackColor = True
        Me.SmartGridView1.Appearance.OddRow.Options.UseForeColor = True
        Me.SmartGridView1.Appearance.Preview.BackColor = System.Drawing.Color.FromArgb(CType(CType(249, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.SmartGridView1.Appearance.Preview.ForeColor = System.Drawing.Color.FromArgb(CType(CType(88, Byte), Integer), CType(CType(129, Byte), Integer), CType(CType(185, Byte), Integer))
        Me.SmartGridView1.Appearance.Preview.Options.UseBackColor = True
        Me.SmartGridView1.Appearance.Preview.Options.UseForeColor = True
        Me.SmartGridView1.Appearance.Row.BackColor = System.Drawing.Color.White
        Me.SmartGridView1.Appearance.Row.ForeColor = System.Drawing.Color.Black
        Me.SmartGridView1.Appearance.Row.Options.UseBackColor = True
        Me.SmartGridView1.Appearance.Row.Options.UseForeColor = True
        Me.SmartGridView1.Appearance.RowSeparator.BackColor = System.Drawing.Color.White
        Me.SmartGridView1.Appearance.RowSeparator.Options.UseBackColor = True
        Me.SmartGridView1.Appearance.SelectedRow.BackColor = System.Drawing.Color.FromArgb(CType(CType(69, Byte), Integer), CType(CType(126, Byte), Integer), CType(CType(217, Byte), Integer))
        Me.SmartGridView1.Appearance.SelectedRow.ForeColor = System.Drawing.Color.White
        Me.SmartGridView1.Appearance.SelectedRow.Options.UseBackColor = True
        Me.SmartGridView1.Appearance.SelectedRow.Options.UseForeColor = True
        Me.SmartGridView1.Appearance.VertLine.BackColor = System.Drawing.Color.FromArgb(CType(CType(99, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(196, Byte), Integer))
        Me.SmartGridView1.Appearance.VertLine.Options.UseBackColor = True
        Me.SmartGridView1.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.GID, Me.GName, Me.GCurrent, Me.GFetch, Me.GThreshold, Me.GWorst, Me.GRAW})
        Me.SmartGridView1.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.None
        Me.SmartGridView1.GridControl = Me.SmartGrid
        Me.SmartGridView1.Name = "dataGridView1"
        Me.SmartGridView1.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.SmartGridView1.OptionsSelection.EnableAppearanceFocusedRow = False
        Me.SmartGridView1.OptionsSelection.EnableAppearanceHideSelection = False
        Me.SmartGridView1.OptionsSelection.UseIndicatorForSelection = False
        Me.SmartGridView1.OptionsView.EnableAppearanceEvenRow = True
        Me.SmartGridView1.OptionsView.EnableAppearanceOddRow = True
        Me.SmartGridView1.OptionsView.ShowGroupPanel = False
        Me.SmartGridView1.PaintStyleName = "UltraFlat"
        '
        'GID
        '
        Me.GID.AppearanceCell.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GID.AppearanceCell.Options.UseForeColor = True
        Me.GID.AppearanceHeader.BorderColor = System.Drawing.Color.Transparent
        Me.GID.AppearanceHeader.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GID.AppearanceHeader.Options.UseBorderColor = True
        Me.GID.AppearanceHeader.Options.UseForeColor = True
        Me.GID.Caption = "ID"
        Me.GID.FieldName = "ID"
        Me.GID.Name = "GID"
        Me.GID.OptionsColumn.AllowEdit = False
        Me.GID.OptionsColumn.FixedWidth = True
        Me.GID.OptionsColumn.ReadOnly = True
        Me.GID.OptionsFilter.AllowAutoFilter = False
        Me.GID.OptionsFilter.AllowFilter = False
        Me.GID.OptionsFilter.ImmediateUpdateAutoFilter = False
        Me.GID.UnboundType = DevExpress.Data.UnboundColumnType.[String]
        Me.GID.Visible = True
        Me.GID.VisibleIndex = 0
        Me.GID.Width = 50
        '
        'GName
        '
        Me.GName.AppearanceCell.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GName.AppearanceCell.Options.UseForeColor = True
        Me.GName.AppearanceHeader.BorderColor = System.Drawing.Color.Transparent
        Me.GName.AppearanceHeader.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GName.AppearanceHeader.Options.UseBorderColor = True
        Me.GName.AppearanceHeader.Options.UseForeColor = True
        Me.GName.Caption = "სახელი"
        Me.GName.FieldName = "Name"
        Me.GName.Name = "GName"
        Me.GName.OptionsColumn.AllowEdit = False
        Me.GName.OptionsColumn.FixedWidth = True
        Me.GName.OptionsColumn.ReadOnly = True
        Me.GName.OptionsFilter.AllowAutoFilter = False
        Me.GName.OptionsFilter.AllowFilter = False
        Me.GName.OptionsFilter.ImmediateUpdateAutoFilter = False
        Me.GName.UnboundType = DevExpress.Data.UnboundColumnType.[String]
        Me.GName.Visible = True
        Me.GName.VisibleIndex = 1
        Me.GName.Width = 250
        '
        'GCurrent
        '
        Me.GCurrent.AppearanceCell.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GCurrent.AppearanceCell.Options.UseForeColor = True
        Me.GCurrent.AppearanceHeader.BorderColor = System.Drawing.Color.Transparent
        Me.GCurrent.AppearanceHeader.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GCurrent.AppearanceHeader.Options.UseBorderColor = True
        Me.GCurrent.AppearanceHeader.Options.UseForeColor = True
        Me.GCurrent.Caption = "მიმდინარე"
        Me.GCurrent.FieldName = "Current"
        Me.GCurrent.Name = "GCurrent"
        Me.GCurrent.OptionsColumn.AllowEdit = False
        Me.GCurrent.OptionsColumn.FixedWidth = True
        Me.GCurrent.OptionsColumn.ReadOnly = True
        Me.GCurrent.OptionsFilter.AllowAutoFilter = False
        Me.GCurrent.OptionsFilter.AllowFilter = False
        Me.GCurrent.OptionsFilter.ImmediateUpdateAutoFilter = False
        Me.GCurrent.UnboundType = DevExpress.Data.UnboundColumnType.[String]
        Me.GCurrent.Visible = True
        Me.GCurrent.VisibleIndex = 2
        Me.GCurrent.Width = 50
        '
        'GFetch
        '
        Me.GFetch.AppearanceCell.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GFetch.AppearanceCell.Options.UseForeColor = True
        Me.GFetch.AppearanceHeader.BorderColor = System.Drawing.Color.Transparent
        Me.GFetch.AppearanceHeader.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GFetch.AppearanceHeader.Options.UseBorderColor = True
        Me.GFetch.AppearanceHeader.Options.UseForeColor = True
        Me.GFetch.Caption = "ბოლო"
        Me.GFetch.FieldName = "Fetch"
        Me.GFetch.Name = "GFetch"
        Me.GFetch.OptionsColumn.AllowEdit = False
        Me.GFetch.OptionsColumn.FixedWidth = True
        Me.GFetch.OptionsColumn.ReadOnly = True
        Me.GFetch.OptionsFilter.AllowAutoFilter = False
        Me.GFetch.OptionsFilter.AllowFilter = False
        Me.GFetch.OptionsFilter.ImmediateUpdateAutoFilter = False
        Me.GFetch.UnboundType = DevExpress.Data.UnboundColumnType.[String]
        Me.GFetch.Visible = True
        Me.GFetch.VisibleIndex = 3
        '
        'GThreshold
        '
        Me.GThreshold.AppearanceCell.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GThreshold.AppearanceCell.Options.UseForeColor = True
        Me.GThreshold.AppearanceHeader.BorderColor = System.Drawing.Color.Transparent
        Me.GThreshold.AppearanceHeader.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GThreshold.AppearanceHeader.Options.UseBorderColor = True
        Me.GThreshold.AppearanceHeader.Options.UseForeColor = True
        Me.GThreshold.Caption = "ზღურბლი"
        Me.GThreshold.FieldName = "Threshold"
        Me.GThreshold.Name = "GThreshold"
        Me.GThreshold.OptionsColumn.AllowEdit = False
        Me.GThreshold.OptionsColumn.FixedWidth = True
        Me.GThreshold.OptionsColumn.ReadOnly = True
        Me.GThreshold.OptionsFilter.AllowAutoFilter = False
        Me.GThreshold.OptionsFilter.AllowFilter = False
        Me.GThreshold.OptionsFilter.ImmediateUpdateAutoFilter = False
        Me.GThreshold.UnboundType = DevExpress.Data.UnboundColumnType.[String]
        Me.GThreshold.Visible = True
        Me.GThreshold.VisibleIndex = 4
        '
        'GWorst
        '
        Me.GWorst.AppearanceCell.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GWorst.AppearanceCell.Options.UseForeColor = True
        Me.GWorst.AppearanceHeader.BorderColor = System.Drawing.Color.Transparent
        Me.GWorst.AppearanceHeader.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GWorst.AppearanceHeader.Options.UseBorderColor = True
        Me.GWorst.AppearanceHeader.Options.UseForeColor = True
        Me.GWorst.Caption = "Worst"
        Me.GWorst.FieldName = "Worst"
        Me.GWorst.Name = "GWorst"
        Me.GWorst.OptionsColumn.AllowEdit = False
        Me.GWorst.OptionsColumn.FixedWidth = True
        Me.GWorst.OptionsColumn.ReadOnly = True
        Me.GWorst.OptionsFilter.AllowAutoFilter = False
        Me.GWorst.OptionsFilter.AllowFilter = False
        Me.GWorst.OptionsFilter.ImmediateUpdateAutoFilter = False
        Me.GWorst.UnboundType = DevExpress.Data.UnboundColumnType.[String]
        Me.GWorst.Visible = True
        Me.GWorst.VisibleIndex = 5
        '
        'GRAW
        '
        Me.GRAW.Caption = "ნედლეული"
        Me.GRAW.FieldName = "ID"
        Me.GRAW.Name = "GRAW"
        Me.GRAW.UnboundType = DevExpress.Data.UnboundColumnType.[String]
        '
        'CharacteristicsLabel
        '
        Me.CharacteristicsLabel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CharacteristicsLabel.AutoEllipsis = True
        Me.CharacteristicsLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.CharacteristicsLabel.Location = New System.Drawing.Point(3, 453)
        Me.CharacteristicsLabel.Name = "CharacteristicsLabel"
        Me.CharacteristicsLabel.Size = New System.Drawing.Size(850, 75)
        Me.CharacteristicsLabel.TabIndex = 35
        Me.CharacteristicsLabel.Text = "კონფიგურაცია"
        '
        'lbHealthStatus
        '
        Me.lbHealthStatus.AutoSize = True
        Me.lbHealthStatus.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbHealthStatus.Location = New System.Drawing.Point(555, 41)
        Me.lbHealthStatus.Name = "lbHealthStatus"
        Me.lbHealthStatus.Size = New System.Drawing.Size(51, 13)
        Me.lbHealthStatus.TabIndex = 11
        Me.lbHealthStatus.Text = "სატესტოდ"
        '
        'lbTempC2
        '
        Me.lbTempC2.Location = New System.Drawing.Point(158, 371)
        Me.lbTempC2.Name = "lbTempC2"
        Me.lbTempC2.Size = New System.Drawing.Size(102, 17)
        Me.lbTempC2.TabIndex = 37
        Me.lbTempC2.Text = "0"
        Me.lbTempC2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lbReliability
        '
        Me.lbReliability.Location = New System.Drawing.Point(26, 371)
        Me.lbReliability.Name = "lbTemperatureOfTemperature"
        Me.lbReliability.Size = New System.Drawing.Size(67, 17)
        Me.lbReliability.TabIndex = 38
        Me.lbReliability.Text = "0"
        Me.lbReliability.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'SmartAttributesPanel
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.lbHealthStatus)
        Me.Controls.Add(Me.CharacteristicsLabel)
        Me.Controls.Add(Me.SmartGrid)
        Me.Controls.Add(Me.lbHDDName)
        Me.Controls.Add(Me.PossibilitiesLabel)
        Me.Controls.Add(Me.PossibilitiesTextBox)
        Me.Controls.Add(Me.WorkTimeLabel)
        Me.Controls.Add(Me.WorkTimeTextBox)
        Me.Controls.Add(Me.BufferSizeLabel)
        Me.Controls.Add(Me.BufferSizeTextBox)
        Me.Controls.Add(Me.ReadDetailsDriveTimeLabel)
        Me.Controls.Add(Me.ReadDetailsDriveTimeTextBox)
        Me.Controls.Add(Me.ATAATAPIVersionLabel)
        Me.Controls.Add(Me.ATAATAPIVersionTextBox)
        Me.Controls.Add(Me.LettersHardDrivesLabel)
        Me.Controls.Add(Me.LettersHardDrivesTextBox)
        Me.Controls.Add(Me.TransferModeLabel)
        Me.Controls.Add(Me.TransferModeTextBox)
        Me.Controls.Add(Me.SerialNumberLabel)
        Me.Controls.Add(Me.SerialNumberTextBox)
        Me.Controls.Add(Me.VersionOfFirmwareLabel)
        Me.Controls.Add(Me.VersionOfFirmwareTextBox)
        Me.Controls.Add(Me.VolumeLabel)
        Me.Controls.Add(Me.VolumeTextBox)
        Me.Controls.Add(Me.ModelLabel)
        Me.Controls.Add(Me.ModelTextBox)
        Me.Controls.Add(Me.HDDNameLabel)
        Me.Controls.Add(Me.HDDNameTextBox)
        Me.Controls.Add(Me.linearTemperature)
        Me.Controls.Add(Me.linearReliablity)
        Me.Controls.Add(Me.gcMain)
        Me.Controls.Add(Me.lbReliability)
        Me.Controls.Add(Me.lbTempC2)
        Me.Name = "SmartAttributesPanel"
        Me.Size = New System.Drawing.Size(856, 528)
        Me.Controls.SetChildIndex(Me.lbTempC2, 0)
        Me.Controls.SetChildIndex(Me.lbReliability, 0)
        Me.Controls.SetChildIndex(Me.gcMain, 0)
        Me.Controls.SetChildIndex(Me.linearReliablity, 0)
        Me.Controls.SetChildIndex(Me.linearTemperature, 0)
        Me.Controls.SetChildIndex(Me.HDDNameTextBox, 0)
        Me.Controls.SetChildIndex(Me.HDDNameLabel, 0)
        Me.Controls.SetChildIndex(Me.ModelTextBox, 0)
        Me.Controls.SetChildIndex(Me.ModelLabel, 0)
        Me.Controls.SetChildIndex(Me.VolumeTextBox, 0)
        Me.Controls.SetChildIndex(Me.VolumeLabel, 0)
        Me.Controls.SetChildIndex(Me.VersionOfFirmwareTextBox, 0)
        Me.Controls.SetChildIndex(Me.VersionOfFirmwareLabel, 0)
        Me.Controls.SetChildIndex(Me.SerialNumberTextBox, 0)
        Me.Controls.SetChildIndex(Me.SerialNumberLabel, 0)
        Me.Controls.SetChildIndex(Me.TransferModeTextBox, 0)
        Me.Controls.SetChildIndex(Me.TransferModeLabel, 0)
        Me.Controls.SetChildIndex(Me.LettersHardDrivesTextBox, 0)
        Me.Controls.SetChildIndex(Me.LettersHardDrivesLabel, 0)
        Me.Controls.SetChildIndex(Me.ATAATAPIVersionTextBox, 0)
        Me.Controls.SetChildIndex(Me.ATAATAPIVersionLabel, 0)
        Me.Controls.SetChildIndex(Me.ReadDetailsDriveTimeTextBox, 0)
        Me.Controls.SetChildIndex(Me.ReadDetailsDriveTimeLabel, 0)
        Me.Controls.SetChildIndex(Me.BufferSizeTextBox, 0)
        Me.Controls.SetChildIndex(Me.BufferSizeLabel, 0)
        Me.Controls.SetChildIndex(Me.WorkTimeTextBox, 0)
        Me.Controls.SetChildIndex(Me.WorkTimeLabel, 0)
        Me.Controls.SetChildIndex(Me.PossibilitiesTextBox, 0)
        Me.Controls.SetChildIndex(Me.PossibilitiesLabel, 0)
        Me.Controls.SetChildIndex(Me._headerLabel, 0)
        Me.Controls.SetChildIndex(Me.lbHDDName, 0)
        Me.Controls.SetChildIndex(Me.SmartGrid, 0)
        Me.Controls.SetChildIndex(Me.CharacteristicsLabel, 0)
        Me.Controls.SetChildIndex(Me.lbHealthStatus, 0)
        Me.gcMain.ResumeLayout(False)
        Me.gcMain.PerformLayout()
        CType(Me.circularSpeedometer, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PerformanceBackground1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PerformanceScale, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PerformanceBackground2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PerformanceEffect, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PerformanceNeedle, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReliabilityGauge, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReliabilityBackground, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReliabilityScale, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReliabilityState5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReliabilityState4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReliabilityState3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReliabilityState2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReliabilityState1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReliabilityState6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReliabilityState7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReliabilityState8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReliabilityState9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReliabilityState10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TemperatureGauge, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TemperatureBackground, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TemperatureScaleDown, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TemperatureLevel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TemperatureScaleUp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SmartGrid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SmartGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private SmartGridView1 As DevExpress.XtraGrid.Views.Grid.GridView
#Region "Fields"

    Private lbHDDName As Label
    Private lbHealthStatus As Label
    Private lbTemp As Label
    Private lbPerfNum As Label
    Private lbReliability As Label
    Private lbTempC As Label
    Private lbTempF As Label
    Private lbTempC2 As Label

    Private gcMain As DevExpress.XtraGauges.Win.GaugeControl
    Private circularSpeedometer As DevExpress.XtraGauges.Win.Gauges.Circular.CircularGauge
    Private PerformanceBackground1 As DevExpress.XtraGauges.Win.Gauges.Circular.ArcScaleBackgroundLayerComponent
    Private PerformanceScale As DevExpress.XtraGauges.Win.Gauges.Circular.ArcScaleComponent
    Private PerformanceBackground2 As DevExpress.XtraGauges.Win.Gauges.Circular.ArcScaleBackgroundLayerComponent
    Private PerformanceEffect As DevExpress.XtraGauges.Win.Gauges.Circular.ArcScaleEffectLayerComponent
    Private PerformanceNeedle As DevExpress.XtraGauges.Win.Gauges.Circular.ArcScaleNeedleComponent

    Private linearReliablity As DevExpress.XtraGauges.Win.GaugeControl
    Private ReliabilityGauge As DevExpress.XtraGauges.Win.Gauges.Linear.LinearGauge
    Private ReliabilityBackground As DevExpress.XtraGauges.Win.Gauges.Linear.LinearScaleBackgroundLayerComponent
    Private ReliabilityScale As DevExpress.XtraGauges.Win.Gauges.Linear.LinearScaleComponent
    Private ReliabilityState5 As DevExpress.XtraGauges.Win.Gauges.Linear.LinearScaleStateIndicatorComponent
    Private ReliabilityState4 As DevExpress.XtraGauges.Win.Gauges.Linear.LinearScaleStateIndicatorComponent
    Private ReliabilityState3 As DevExpress.XtraGauges.Win.Gauges.Linear.LinearScaleStateIndicatorComponent
    Private ReliabilityState2 As DevExpress.XtraGauges.Win.Gauges.Linear.LinearScaleStateIndicatorComponent
    Private ReliabilityState1 As DevExpress.XtraGauges.Win.Gauges.Linear.LinearScaleStateIndicatorComponent
    Private ReliabilityState6 As DevExpress.XtraGauges.Win.Gauges.Linear.LinearScaleStateIndicatorComponent
    Private ReliabilityState7 As DevExpress.XtraGauges.Win.Gauges.Linear.LinearScaleStateIndicatorComponent
    Private ReliabilityState8 As DevExpress.XtraGauges.Win.Gauges.Linear.LinearScaleStateIndicatorComponent
    Private ReliabilityState9 As DevExpress.XtraGauges.Win.Gauges.Linear.LinearScaleStateIndicatorComponent
    Private ReliabilityState10 As DevExpress.XtraGauges.Win.Gauges.Linear.LinearScaleStateIndicatorComponent

    Private linearTemperature As DevExpress.XtraGauges.Win.GaugeControl
    Private TemperatureGauge As DevExpress.XtraGauges.Win.Gauges.Linear.LinearGauge
    Private TemperatureBackground As DevExpress.XtraGauges.Win.Gauges.Linear.LinearScaleBackgroundLayerComponent
    Private TemperatureScaleDown As DevExpress.XtraGauges.Win.Gauges.Linear.LinearScaleComponent
    Private TemperatureLevel As DevExpress.XtraGauges.Win.Gauges.Linear.LinearScaleLevelComponent
    Private TemperatureScaleUp As DevExpress.XtraGauges.Win.Gauges.Linear.LinearScaleComponent

    Private HDDNameTextBox As TextBox
    Private HDDNameLabel As Label
    Private ModelLabel As Label
    Private ModelTextBox As TextBox
    Private VolumeLabel As Label
    Private VolumeTextBox As TextBox
    Private VersionOfFirmwareLabel As Label
    Private VersionOfFirmwareTextBox As TextBox
    Private SerialNumberLabel As Label
    Private SerialNumberTextBox As TextBox
    Private TransferModeLabel As Label
    Private TransferModeTextBox As TextBox
    Private LettersHardDrivesLabel As Label
    Private LettersHardDrivesTextBox As TextBox
    Private ATAATAPIVersionLabel As Label
    Private ATAATAPIVersionTextBox As TextBox
    Private ReadDetailsDriveTimeLabel As Label
    Private ReadDetailsDriveTimeTextBox As TextBox
    Private BufferSizeLabel As Label
    Private BufferSizeTextBox As TextBox
    Private WorkTimeLabel As Label
    Private WorkTimeTextBox As TextBox
    Private PossibilitiesLabel As Label
    Private PossibilitiesTextBox As TextBox

    Private SmartGrid As DevExpress.XtraGrid.GridControl
    Private GID As DevExpress.XtraGrid.Columns.GridColumn
    Private GName As DevExpress.XtraGrid.Columns.GridColumn
    Private GCurrent As DevExpress.XtraGrid.Columns.GridColumn
    Private GFetch As DevExpress.XtraGrid.Columns.GridColumn
    Private GThreshold As DevExpress.XtraGrid.Columns.GridColumn
    Private GWorst As DevExpress.XtraGrid.Columns.GridColumn
    Private GRAW As DevExpress.XtraGrid.Columns.GridColumn

    Private CharacteristicsLabel As Label
#End Region
End Class
