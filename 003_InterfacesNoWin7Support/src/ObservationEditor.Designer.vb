Partial Class ObservationEditor
    Inherits CollapsiblePanel

    #Region "Component Designer generated code"

    Private components As System.ComponentModel.IContainer

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If components IsNot Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'NOTE: The following procedure is required by the Windows Form Designer
    Private Sub InitializeComponent()
        Me.g_machine = New DevExpress.XtraEditors.TextEdit()
        Me.g_machine_label = New DevExpress.XtraEditors.LabelControl()
        Me.g_created = New DevExpress.XtraEditors.TextEdit()
        Me.g_created_label = New DevExpress.XtraEditors.LabelControl()
        Me.g_state = New DevExpress.XtraEditors.TextEdit()
        Me.g_state_label = New DevExpress.XtraEditors.LabelControl()
        Me.g_user = New DevExpress.XtraEditors.TextEdit()
        Me.g_user_label = New DevExpress.XtraEditors.LabelControl()
        Me.g_tasks = New System.Windows.Forms.FlowLayoutPanel()
        Me.g_commit_data = New DevExpress.XtraEditors.TextEdit()
        Me.g_commit_data_label = New DevExpress.XtraEditors.LabelControl()
        Me.g_commit_duration = New DevExpress.XtraEditors.TextEdit()
        Me.g_commit_duration_label = New DevExpress.XtraEditors.LabelControl()
        Me.g_planned_succes = New DevExpress.XtraEditors.TextEdit()
        Me.g_planned_succes_celcius = New DevExpress.XtraEditors.TextEdit()
        Me.g_planned_succes_farenheit = New DevExpress.XtraEditors.TextEdit()
        Me.g_planned_succes_label = New DevExpress.XtraEditors.LabelControl()
        Me.g_planned_succes_celcius_label = New DevExpress.XtraEditors.LabelControl()
        Me.g_planned_succes_farenheit_label = New DevExpress.XtraEditors.LabelControl()
        Me.g_planned_group = New DevExpress.XtraEditors.GroupControl()
        Me.g_commit_group = New DevExpress.XtraEditors.GroupControl()
        Me.g_commit_succes = New DevExpress.XtraEditors.TextEdit()
        Me.g_commit_succes_label = New DevExpress.XtraEditors.LabelControl()
        Me.g_commit_result = New DevExpress.XtraEditors.TextEdit()
        Me.g_commit_result_label = New DevExpress.XtraEditors.LabelControl()
        Me.g_commit_result_application = New DevExpress.XtraEditors.TextEdit()
        Me.g_commit_result_label_application = New DevExpress.XtraEditors.LabelControl()
        Me.g_result_group = New DevExpress.XtraEditors.GroupControl()
        Me.g_result_time = New DevExpress.XtraEditors.TextEdit()
        Me.g_result_value_label = New DevExpress.XtraEditors.LabelControl()
        Me.g_result_value = New DevExpress.XtraEditors.TextEdit()
        Me.g_result_time_label = New DevExpress.XtraEditors.LabelControl()
        CType(Me.g_machine.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.g_created.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.g_state.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.g_user.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.g_commit_data.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.g_commit_duration.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.g_planned_succes.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.g_planned_succes_celcius.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.g_planned_succes_farenheit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.g_planned_group, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.g_planned_group.SuspendLayout()
        CType(Me.g_commit_group, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.g_commit_group.SuspendLayout()
        CType(Me.g_commit_succes.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.g_commit_result.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.g_commit_result_application.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.g_result_group, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.g_result_group.SuspendLayout()
        CType(Me.g_result_time.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.g_result_value.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        '_headerLabel
        '
        Me._headerLabel.Location = New System.Drawing.Point(0, 0)
        Me._headerLabel.Size = New System.Drawing.Size(891, 18)
        Me._headerLabel.Text = "SpyHeader"
        '
        'g_machine
        '
        Me.g_machine.Location = New System.Drawing.Point(98, 30)
        Me.g_machine.Name = "g_machine"
        Me.g_machine.Properties.Appearance.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.g_machine.Properties.Appearance.Options.UseBackColor = True
        Me.g_machine.Properties.Appearance.Options.UseTextOptions = True
        Me.g_machine.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.g_machine.Properties.ReadOnly = True
        Me.g_machine.Size = New System.Drawing.Size(304, 20)
        Me.g_machine.TabIndex = 10
        '
        'g_machine_label
        '
        Me.g_machine_label.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.g_machine_label.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.g_machine_label.Location = New System.Drawing.Point(3, 33)
        Me.g_machine_label.Name = "g_machine_label"
        Me.g_machine_label.Size = New System.Drawing.Size(89, 13)
        Me.g_machine_label.TabIndex = 11
        Me.g_machine_label.Text = "g_machine_label"
        '
        'g_created
        '
        Me.g_created.Location = New System.Drawing.Point(98, 56)
        Me.g_created.Name = "g_created"
        Me.g_created.Properties.Appearance.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.g_created.Properties.Appearance.Options.UseBackColor = True
        Me.g_created.Properties.Appearance.Options.UseTextOptions = True
        Me.g_created.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.g_created.Properties.ReadOnly = True
        Me.g_created.Size = New System.Drawing.Size(304, 20)
        Me.g_created.TabIndex = 12
        '
        'g_created_label
        '
        Me.g_created_label.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.g_created_label.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.g_created_label.Location = New System.Drawing.Point(3, 59)
        Me.g_created_label.Name = "g_created_label"
        Me.g_created_label.Size = New System.Drawing.Size(89, 13)
        Me.g_created_label.TabIndex = 13
        Me.g_created_label.Text = "g_created_label"
        '
        'g_state
        '
        Me.g_state.Location = New System.Drawing.Point(98, 82)
        Me.g_state.Name = "g_state"
        Me.g_state.Properties.Appearance.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.g_state.Properties.Appearance.Options.UseBackColor = True
        Me.g_state.Properties.Appearance.Options.UseTextOptions = True
        Me.g_state.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.g_state.Properties.ReadOnly = True
        Me.g_state.Size = New System.Drawing.Size(304, 20)
        Me.g_state.TabIndex = 14
        '
        'g_state_label
        '
        Me.g_state_label.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.g_state_label.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.g_state_label.Location = New System.Drawing.Point(3, 85)
        Me.g_state_label.Name = "g_state_label"
        Me.g_state_label.Size = New System.Drawing.Size(89, 13)
        Me.g_state_label.TabIndex = 15
        Me.g_state_label.Text = "g_state_label"
        '
        'g_user
        '
        Me.g_user.Location = New System.Drawing.Point(98, 108)
        Me.g_user.Name = "g_user"
        Me.g_user.Properties.Appearance.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.g_user.Properties.Appearance.Options.UseBackColor = True
        Me.g_user.Properties.Appearance.Options.UseTextOptions = True
        Me.g_user.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.g_user.Properties.ReadOnly = True
        Me.g_user.Size = New System.Drawing.Size(304, 20)
        Me.g_user.TabIndex = 16
        '
        'g_user_label
        '
        Me.g_user_label.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.g_user_label.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.g_user_label.Location = New System.Drawing.Point(3, 111)
        Me.g_user_label.Name = "g_user_label"
        Me.g_user_label.Size = New System.Drawing.Size(89, 13)
        Me.g_user_label.TabIndex = 17
        Me.g_user_label.Text = "g_user_label"
        '
        'g_tasks
        '
        Me.g_tasks.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.g_tasks.BackColor = System.Drawing.Color.Transparent
        Me.g_tasks.Location = New System.Drawing.Point(8, 203)
        Me.g_tasks.Name = "g_tasks"
        Me.g_tasks.Size = New System.Drawing.Size(857, 315)
        Me.g_tasks.TabIndex = 20
        '
        'g_commit_data
        '
        Me.g_commit_data.Location = New System.Drawing.Point(98, 134)
        Me.g_commit_data.Name = "g_commit_data"
        Me.g_commit_data.Properties.Appearance.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.g_commit_data.Properties.Appearance.Options.UseBackColor = True
        Me.g_commit_data.Properties.Appearance.Options.UseTextOptions = True
        Me.g_commit_data.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.g_commit_data.Properties.ReadOnly = True
        Me.g_commit_data.Size = New System.Drawing.Size(304, 20)
        Me.g_commit_data.TabIndex = 21
        '
        'g_commit_data_label
        '
        Me.g_commit_data_label.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.g_commit_data_label.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.g_commit_data_label.Location = New System.Drawing.Point(3, 137)
        Me.g_commit_data_label.Name = "g_commit_data_label"
        Me.g_commit_data_label.Size = New System.Drawing.Size(89, 13)
        Me.g_commit_data_label.TabIndex = 22
        Me.g_commit_data_label.Text = "g_commit_data_label"
        '
        'g_commit_duration
        '
        Me.g_commit_duration.Location = New System.Drawing.Point(98, 160)
        Me.g_commit_duration.Name = "g_commit_duration"
        Me.g_commit_duration.Properties.Appearance.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.g_commit_duration.Properties.Appearance.Options.UseBackColor = True
        Me.g_commit_duration.Properties.Appearance.Options.UseTextOptions = True
        Me.g_commit_duration.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.g_commit_duration.Properties.ReadOnly = True
        Me.g_commit_duration.Size = New System.Drawing.Size(304, 20)
        Me.g_commit_duration.TabIndex = 23
        '
        'g_commit_duration_label
        '
        Me.g_commit_duration_label.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.g_commit_duration_label.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.g_commit_duration_label.Location = New System.Drawing.Point(3, 163)
        Me.g_commit_duration_label.Name = "g_commit_duration_label"
        Me.g_commit_duration_label.Size = New System.Drawing.Size(89, 13)
        Me.g_commit_duration_label.TabIndex = 24
        Me.g_commit_duration_label.Text = "g_commit_duration_label"
        '
        'g_planned_succes
        '
        Me.g_planned_succes.Location = New System.Drawing.Point(38, 25)
        Me.g_planned_succes.Name = "g_planned_succes"
        Me.g_planned_succes.Properties.Appearance.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.g_planned_succes.Properties.Appearance.Options.UseBackColor = True
        Me.g_planned_succes.Properties.Appearance.Options.UseTextOptions = True
        Me.g_planned_succes.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.g_planned_succes.Properties.ReadOnly = True
        Me.g_planned_succes.Size = New System.Drawing.Size(85, 20)
        Me.g_planned_succes.TabIndex = 27
        '
        'g_planned_succes_celcius
        '
        Me.g_planned_succes_celcius.Location = New System.Drawing.Point(178, 25)
        Me.g_planned_succes_celcius.Name = "g_planned_succes_celcius"
        Me.g_planned_succes_celcius.Properties.Appearance.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.g_planned_succes_celcius.Properties.Appearance.Options.UseBackColor = True
        Me.g_planned_succes_celcius.Properties.Appearance.Options.UseTextOptions = True
        Me.g_planned_succes_celcius.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.g_planned_succes_celcius.Properties.ReadOnly = True
        Me.g_planned_succes_celcius.Size = New System.Drawing.Size(80, 20)
        Me.g_planned_succes_celcius.TabIndex = 28
        '
        'g_planned_succes_farenheit
        '
        Me.g_planned_succes_farenheit.Location = New System.Drawing.Point(309, 25)
        Me.g_planned_succes_farenheit.Name = "g_planned_succes_farenheit"
        Me.g_planned_succes_farenheit.Properties.Appearance.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.g_planned_succes_farenheit.Properties.Appearance.Options.UseBackColor = True
        Me.g_planned_succes_farenheit.Properties.Appearance.Options.UseTextOptions = True
        Me.g_planned_succes_farenheit.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.g_planned_succes_farenheit.Properties.ReadOnly = True
        Me.g_planned_succes_farenheit.Size = New System.Drawing.Size(73, 20)
        Me.g_planned_succes_farenheit.TabIndex = 29
        '
        'g_planned_succes_label
        '
        Me.g_planned_succes_label.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.g_planned_succes_label.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.g_planned_succes_label.Location = New System.Drawing.Point(5, 28)
        Me.g_planned_succes_label.Name = "g_planned_succes_label"
        Me.g_planned_succes_label.Size = New System.Drawing.Size(27, 13)
        Me.g_planned_succes_label.TabIndex = 30
        Me.g_planned_succes_label.Text = "label"
        '
        'g_planned_succes_celcius_label
        '
        Me.g_planned_succes_celcius_label.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.g_planned_succes_celcius_label.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.g_planned_succes_celcius_label.Location = New System.Drawing.Point(129, 28)
        Me.g_planned_succes_celcius_label.Name = "g_planned_succes_celcius_label"
        Me.g_planned_succes_celcius_label.Size = New System.Drawing.Size(43, 13)
        Me.g_planned_succes_celcius_label.TabIndex = 31
        Me.g_planned_succes_celcius_label.Text = "celcius"
        '
        'g_planned_succes_farenheit_label
        '
        Me.g_planned_succes_farenheit_label.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.g_planned_succes_farenheit_label.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.g_planned_succes_farenheit_label.Location = New System.Drawing.Point(264, 28)
        Me.g_planned_succes_farenheit_label.Name = "g_planned_succes_farenheit_label"
        Me.g_planned_succes_farenheit_label.Size = New System.Drawing.Size(39, 13)
        Me.g_planned_succes_farenheit_label.TabIndex = 32
        Me.g_planned_succes_farenheit_label.Text = "farenheit"
        '
        'g_planned_group
        '
        Me.g_planned_group.Controls.Add(Me.g_planned_succes)
        Me.g_planned_group.Controls.Add(Me.g_planned_succes_farenheit_label)
        Me.g_planned_group.Controls.Add(Me.g_planned_succes_celcius)
        Me.g_planned_group.Controls.Add(Me.g_planned_succes_celcius_label)
        Me.g_planned_group.Controls.Add(Me.g_planned_succes_farenheit)
        Me.g_planned_group.Controls.Add(Me.g_planned_succes_label)
        Me.g_planned_group.Location = New System.Drawing.Point(408, 87)
        Me.g_planned_group.Name = "g_planned_group"
        Me.g_planned_group.Size = New System.Drawing.Size(391, 52)
        Me.g_planned_group.TabIndex = 32
        Me.g_planned_group.Text = "g_planned_group"
        '
        'g_commit_group
        '
        Me.g_commit_group.Controls.Add(Me.g_commit_succes)
        Me.g_commit_group.Controls.Add(Me.g_commit_succes_label)
        Me.g_commit_group.Controls.Add(Me.g_commit_result)
        Me.g_commit_group.Controls.Add(Me.g_commit_result_label)
        Me.g_commit_group.Controls.Add(Me.g_commit_result_application)
        Me.g_commit_group.Controls.Add(Me.g_commit_result_label_application)
        Me.g_commit_group.Location = New System.Drawing.Point(408, 29)
        Me.g_commit_group.Name = "g_commit_group"
        Me.g_commit_group.Size = New System.Drawing.Size(391, 52)
        Me.g_commit_group.TabIndex = 33
        Me.g_commit_group.Text = "label"
        '
        'g_commit_succes
        '
        Me.g_commit_succes.Location = New System.Drawing.Point(83, 25)
        Me.g_commit_succes.Name = "g_commit_succes"
        Me.g_commit_succes.Properties.Appearance.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.g_commit_succes.Properties.Appearance.Options.UseBackColor = True
        Me.g_commit_succes.Properties.Appearance.Options.UseTextOptions = True
        Me.g_commit_succes.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.g_commit_succes.Properties.ReadOnly = True
        Me.g_commit_succes.Size = New System.Drawing.Size(54, 20)
        Me.g_commit_succes.TabIndex = 27
        '
        'g_commit_succes_label
        '
        Me.g_commit_succes_label.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.g_commit_succes_label.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.g_commit_succes_label.Location = New System.Drawing.Point(25, 28)
        Me.g_commit_succes_label.Name = "g_commit_succes_label"
        Me.g_commit_succes_label.Size = New System.Drawing.Size(58, 13)
        Me.g_commit_succes_label.TabIndex = 32
        Me.g_commit_succes_label.Text = "g_commit_succes"
        '
        'g_commit_result
        '
        Me.g_commit_result.Location = New System.Drawing.Point(204, 25)
        Me.g_commit_result.Name = "g_commit_result"
        Me.g_commit_result.Properties.Appearance.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.g_commit_result.Properties.Appearance.Options.UseBackColor = True
        Me.g_commit_result.Properties.Appearance.Options.UseTextOptions = True
        Me.g_commit_result.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.g_commit_result.Properties.ReadOnly = True
        Me.g_commit_result.Size = New System.Drawing.Size(54, 20)
        Me.g_commit_result.TabIndex = 28
        '
        'g_commit_result_label
        '
        Me.g_commit_result_label.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.g_commit_result_label.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.g_commit_result_label.Location = New System.Drawing.Point(143, 28)
        Me.g_commit_result_label.Name = "g_commit_result_label"
        Me.g_commit_result_label.Size = New System.Drawing.Size(55, 13)
        Me.g_commit_result_label.TabIndex = 31
        Me.g_commit_result_label.Text = "g_commit_result"
        '
        'g_commit_result_application
        '
        Me.g_commit_result_application.Location = New System.Drawing.Point(328, 25)
        Me.g_commit_result_application.Name = "g_commit_result_application"
        Me.g_commit_result_application.Properties.Appearance.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.g_commit_result_application.Properties.Appearance.Options.UseBackColor = True
        Me.g_commit_result_application.Properties.Appearance.Options.UseTextOptions = True
        Me.g_commit_result_application.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.g_commit_result_application.Properties.ReadOnly = True
        Me.g_commit_result_application.Size = New System.Drawing.Size(54, 20)
        Me.g_commit_result_application.TabIndex = 29
        '
        'g_commit_result_label_application
        '
        Me.g_commit_result_label_application.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.g_commit_result_label_application.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.g_commit_result_label_application.Location = New System.Drawing.Point(264, 28)
        Me.g_commit_result_label_application.Name = "g_commit_result_label_application"
        Me.g_commit_result_label_application.Size = New System.Drawing.Size(52, 13)
        Me.g_commit_result_label_application.TabIndex = 30
        Me.g_commit_result_label_application.Text = "Application"
        '
        'g_result_group
        '
        Me.g_result_group.Controls.Add(Me.g_result_time)
        Me.g_result_group.Controls.Add(Me.g_result_value_label)
        Me.g_result_group.Controls.Add(Me.g_result_value)
        Me.g_result_group.Controls.Add(Me.g_result_time_label)
        Me.g_result_group.Location = New System.Drawing.Point(408, 145)
        Me.g_result_group.Name = "g_result_group"
        Me.g_result_group.Size = New System.Drawing.Size(391, 52)
        Me.g_result_group.TabIndex = 33
        Me.g_result_group.Text = "g_result_group"
        '
        'g_result_time
        '
        Me.g_result_time.Location = New System.Drawing.Point(83, 25)
        Me.g_result_time.Name = "g_result_time"
        Me.g_result_time.Properties.Appearance.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.g_result_time.Properties.Appearance.Options.UseBackColor = True
        Me.g_result_time.Properties.Appearance.Options.UseTextOptions = True
        Me.g_result_time.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.g_result_time.Properties.ReadOnly = True
        Me.g_result_time.Size = New System.Drawing.Size(115, 20)
        Me.g_result_time.TabIndex = 27
        '
        'g_result_value_label
        '
        Me.g_result_value_label.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.g_result_value_label.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.g_result_value_label.Location = New System.Drawing.Point(204, 28)
        Me.g_result_value_label.Name = "g_result_value_label"
        Me.g_result_value_label.Size = New System.Drawing.Size(57, 13)
        Me.g_result_value_label.TabIndex = 32
        Me.g_result_value_label.Text = "g_result_value_label"
        '
        'g_result_value
        '
        Me.g_result_value.Location = New System.Drawing.Point(267, 25)
        Me.g_result_value.Name = "g_result_value"
        Me.g_result_value.Properties.Appearance.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.g_result_value.Properties.Appearance.Options.UseBackColor = True
        Me.g_result_value.Properties.Appearance.Options.UseTextOptions = True
        Me.g_result_value.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.g_result_value.Properties.ReadOnly = True
        Me.g_result_value.Size = New System.Drawing.Size(115, 20)
        Me.g_result_value.TabIndex = 29
        '
        'g_result_time_label
        '
        Me.g_result_time_label.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.g_result_time_label.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.g_result_time_label.Location = New System.Drawing.Point(30, 28)
        Me.g_result_time_label.Name = "g_result_time_label"
        Me.g_result_time_label.Size = New System.Drawing.Size(47, 13)
        Me.g_result_time_label.TabIndex = 30
        Me.g_result_time_label.Text = "g_result_time_label"
        '
        'GTaskScheduleComponent
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.c = "GTask"
        Me.Controls.Add(Me.g_tasks)
        Me.Controls.Add(Me.g_result_group)
        Me.Controls.Add(Me.g_commit_group)
        Me.Controls.Add(Me.g_planned_group)
        Me.Controls.Add(Me.g_commit_duration)
        Me.Controls.Add(Me.g_commit_duration_label)
        Me.Controls.Add(Me.g_commit_data)
        Me.Controls.Add(Me.g_commit_data_label)
        Me.Controls.Add(Me.g_created)
        Me.Controls.Add(Me.g_user)
        Me.Controls.Add(Me.g_state)
        Me.Controls.Add(Me.g_machine)
        Me.Controls.Add(Me.g_machine_label)
        Me.Controls.Add(Me.g_user_label)
        Me.Controls.Add(Me.g_state_label)
        Me.Controls.Add(Me.g_created_label)
        Me.Name = "GTaskScheduleComponent"
        Me.Size = New System.Drawing.Size(891, 521)
        Me.Controls.SetChildIndex(Me.g_created_label, 0)
        Me.Controls.SetChildIndex(Me.g_state_label, 0)
        Me.Controls.SetChildIndex(Me.g_user_label, 0)
        Me.Controls.SetChildIndex(Me.g_machine_label, 0)
        Me.Controls.SetChildIndex(Me.g_machine, 0)
        Me.Controls.SetChildIndex(Me.g_state, 0)
        Me.Controls.SetChildIndex(Me.g_user, 0)
        Me.Controls.SetChildIndex(Me.g_created, 0)
        Me.Controls.SetChildIndex(Me._headerLabel, 0)
        Me.Controls.SetChildIndex(Me.g_commit_data_label, 0)
        Me.Controls.SetChildIndex(Me.g_commit_data, 0)
        Me.Controls.SetChildIndex(Me.g_commit_duration_label, 0)
        Me.Controls.SetChildIndex(Me.g_commit_duration, 0)
        Me.Controls.SetChildIndex(Me.g_planned_group, 0)
        Me.Controls.SetChildIndex(Me.g_commit_group, 0)
        Me.Controls.SetChildIndex(Me.g_result_group, 0)
        Me.Controls.SetChildIndex(Me.g_tasks, 0)
        CType(Me.g_machine.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.g_created.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.g_state.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.g_user.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.g_commit_data.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.g_commit_duration.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.g_planned_succes.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.g_planned_succes_celcius.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.g_planned_succes_farenheit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.g_planned_group, System.ComponentModel.ISupportInitialize).EndInit()
        Me.g_planned_group.ResumeLayout(False)
        CType(Me.g_commit_group, System.ComponentModel.ISupportInitialize).EndInit()
        Me.g_commit_group.ResumeLayout(False)
        CType(Me.g_commit_succes.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.g_commit_result.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.g_commit_result_application.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.g_result_group, System.ComponentModel.ISupportInitialize).EndInit()
        Me.g_result_group.ResumeLayout(False)
        CType(Me.g_result_time.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.g_result_value.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Private g_machine As DevExpress.XtraEditors.TextEdit
    Private g_machine_label As DevExpress.XtraEditors.LabelControl
    Private g_created As DevExpress.XtraEditors.TextEdit
    Private g_created_label As DevExpress.XtraEditors.LabelControl
    Private g_state As DevExpress.XtraEditors.TextEdit
    Private g_state_label As DevExpress.XtraEditors.LabelControl
    Private g_user As DevExpress.XtraEditors.TextEdit
    Private g_user_label As DevExpress.XtraEditors.LabelControl
    Private g_tasks As System.Windows.Forms.FlowLayoutPanel
    Private g_commit_data As DevExpress.XtraEditors.TextEdit
    Private g_commit_data_label As DevExpress.XtraEditors.LabelControl
    Private g_commit_duration As DevExpress.XtraEditors.TextEdit
    Private g_commit_duration_label As DevExpress.XtraEditors.LabelControl
    Private g_planned_succes As DevExpress.XtraEditors.TextEdit
    Private g_planned_succes_celcius As DevExpress.XtraEditors.TextEdit
    Private g_planned_succes_farenheit As DevExpress.XtraEditors.TextEdit
    Private g_planned_succes_label As DevExpress.XtraEditors.LabelControl
    Private g_planned_succes_celcius_label As DevExpress.XtraEditors.LabelControl
    Private g_planned_succes_farenheit_label As DevExpress.XtraEditors.LabelControl
    Private g_planned_group As DevExpress.XtraEditors.GroupControl
    Private g_commit_group As DevExpress.XtraEditors.GroupControl
    Private g_commit_succes As DevExpress.XtraEditors.TextEdit
    Private g_commit_succes_label As DevExpress.XtraEditors.LabelControl
    Private g_commit_result As DevExpress.XtraEditors.TextEdit
    Private g_commit_result_label As DevExpress.XtraEditors.LabelControl
    Private g_commit_result_application As DevExpress.XtraEditors.TextEdit
    Private g_commit_result_label_application As DevExpress.XtraEditors.LabelControl
    Private g_result_group As DevExpress.XtraEditors.GroupControl
    Private g_result_time As DevExpress.XtraEditors.TextEdit
    Private g_result_value_label As DevExpress.XtraEditors.LabelControl
    Private g_result_value As DevExpress.XtraEditors.TextEdit
    Private g_result_time_label As DevExpress.XtraEditors.LabelControl

#End Region

End Class
