Partial Class ProcessViewerForm
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.panel1 = New System.Windows.Forms.Panel()
        Me.btnPage2 = New DevExpress.XtraEditors.SimpleButton()
        Me.btnPage1 = New DevExpress.XtraEditors.SimpleButton()
        Me.btnPage3 = New DevExpress.XtraEditors.SimpleButton()
        Me.lblModule = New System.Windows.Forms.Label()
        Me.gr_ProcessInfo = New System.Windows.Forms.GroupBox()
        Me.cboName = New System.Windows.Forms.ComboBox()
        Me.picProcess = New System.Windows.Forms.PictureBox()
        Me.btnCancel = New DevExpress.XtraEditors.SimpleButton()
        Me.TabControl1 = New DevExpress.XtraTab.XtraTabControl()
        Me.tpProcessInfo = New DevExpress.XtraTab.XtraTabPage()
        Me.livProcessInfo = New System.Windows.Forms.ListView()
        Me.ColumnHeader4 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader8 = New System.Windows.Forms.ColumnHeader()
        Me.tpExponent = New DevExpress.XtraTab.XtraTabPage()
        Me.livExponent = New System.Windows.Forms.ListView()
        Me.ColumnHeader9 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader10 = New System.Windows.Forms.ColumnHeader()
        Me.tpThreads = New DevExpress.XtraTab.XtraTabPage()
        Me.livThreads = New System.Windows.Forms.ListView()
        Me.ColumnHeader13 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader14 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader()
        Me.tpModules = New DevExpress.XtraTab.XtraTabPage()
        Me.livModule = New System.Windows.Forms.ListView()
        Me.ColumnHeader6 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader7 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader5 = New System.Windows.Forms.ColumnHeader()
        Me.CMSMoudle = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.MTSMICheckAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.MTSMICheckThis = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.TSMEjectionDLL = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.TSMGoToFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.CMSCheck = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.TSMICheckAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSMICheckThis = New System.Windows.Forms.ToolStripMenuItem()
        Me.defaultLookAndFeel = New DevExpress.LookAndFeel.DefaultLookAndFeel(Me.components)
        Me.panel1.SuspendLayout()
        Me.gr_ProcessInfo.SuspendLayout()
        CType(Me.picProcess, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TabControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.tpProcessInfo.SuspendLayout()
        Me.tpExponent.SuspendLayout()
        Me.tpThreads.SuspendLayout()
        Me.tpModules.SuspendLayout()
        Me.CMSCheck.SuspendLayout()
        Me.SuspendLayout()
        '
        'Timer1
        '
        Me.Timer1.Interval = 10
        '
        'panel1
        '
        Me.panel1.Controls.Add(Me.btnPage2)
        Me.panel1.Controls.Add(Me.btnPage1)
        Me.panel1.Controls.Add(Me.btnPage3)
        Me.panel1.Controls.Add(Me.lblModule)
        Me.panel1.Controls.Add(Me.gr_ProcessInfo)
        Me.panel1.Controls.Add(Me.btnCancel)
        Me.panel1.Controls.Add(Me.TabControl1)
        Me.panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panel1.Location = New System.Drawing.Point(0, 0)
        Me.panel1.Name = "panel1"
        Me.panel1.Size = New System.Drawing.Size(753, 569)
        Me.panel1.TabIndex = 0
        '
        'btnPage2
        '
        Me.btnPage2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPage2.Enabled = False
        Me.btnPage2.Location = New System.Drawing.Point(495, 535)
        Me.btnPage2.Name = "btnPage2"
        Me.btnPage2.Size = New System.Drawing.Size(124, 28)
        Me.btnPage2.TabIndex = 36
        Me.btnPage2.Text = Localizator.SG.Tr(Localizator.SG.Tr("Перейти в корінь", 1694), 1694)
        AddHandler Me.btnPage2.Click, AddressOf Me.btnPage2_Click
        '
        'btnPage1
        '
        Me.btnPage1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPage1.Enabled = False
        Me.btnPage1.Location = New System.Drawing.Point(235, 535)
        Me.btnPage1.Name = "btnPage1"
        Me.btnPage1.Size = New System.Drawing.Size(124, 28)
        Me.btnPage1.TabIndex = 35
        Me.btnPage1.Text = Localizator.SG.Tr("Видалити", 1695)
        Me.btnPage1.Visible = False
        AddHandler Me.btnPage1.Click, AddressOf Me.btnPage1_Click
        '
        'btnPage3
        '
        Me.btnPage3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPage3.Location = New System.Drawing.Point(355, 535)
        Me.btnPage3.Name = "btnPage3"
        Me.btnPage3.Size = New System.Drawing.Size(134, 28)
        Me.btnPage3.TabIndex = 34
        Me.btnPage3.Text = Localizator.SG.Tr("Перевірка", 1696)
        AddHandler Me.btnPage3.Click, AddressOf Me.btnPage3_Click
        AddHandler Me.btnPage3.MouseClick, AddressOf Me.btnPage3_MouseClick
        '
        'lblModule
        '
        Me.lblModule.AutoSize = True
        Me.lblModule.BackColor = System.Drawing.SystemColors.Control
        Me.lblModule.Location = New System.Drawing.Point(13, 535)
        Me.lblModule.Name = "lblModule"
        Me.lblModule.Size = New System.Drawing.Size(0, 13)
        Me.lblModule.TabIndex = 29
        Me.lblModule.Visible = False
        '
        'gr_ProcessInfo
        '
        Me.gr_ProcessInfo.BackColor = System.Drawing.Color.Transparent
        Me.gr_ProcessInfo.Controls.Add(Me.cboName)
        Me.gr_ProcessInfo.Controls.Add(Me.picProcess)
        Me.gr_ProcessInfo.Location = New System.Drawing.Point(16, 6)
        Me.gr_ProcessInfo.Name = "gr_ProcessInfo"
        Me.gr_ProcessInfo.Size = New System.Drawing.Size(730, 60)
        Me.gr_ProcessInfo.TabIndex = 23
        Me.gr_ProcessInfo.TabStop = False
        Me.gr_ProcessInfo.Text = Localizator.SG.Tr("Процес необхідно видалити", 1697)
        '
        'cboName
        '
        Me.cboName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboName.Location = New System.Drawing.Point(44, 19)
        Me.cboName.Name = "cboName"
        Me.cboName.Size = New System.Drawing.Size(272, 21)
        Me.cboName.TabIndex = 23
        '
        'picProcess
        '
        Me.picProcess.Location = New System.Drawing.Point(6, 19)
        Me.picProcess.Name = "picProcess"
        Me.picProcess.Size = New System.Drawing.Size(32, 31)
        Me.picProcess.TabIndex = 22
        Me.picProcess.TabStop = False
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.Location = New System.Drawing.Point(625, 535)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(124, 28)
        Me.btnCancel.TabIndex = 22
        Me.btnCancel.Text = Localizator.SG.Tr("Закрити", 1011)
        AddHandler Me.btnCancel.Click, AddressOf Me.btnCancel_Click
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Location = New System.Drawing.Point(13, 72)
        Me.TabControl1.MultiLine = DevExpress.Utils.DefaultBoolean.[True]
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedTabPage = Me.tpProcessInfo
        Me.TabControl1.Size = New System.Drawing.Size(737, 457)
        Me.TabControl1.TabIndex = 21
        Me.TabControl1.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.tpProcessInfo, Me.tpExponent, Me.tpThreads, Me.tpModules})
        '
        'tpProcessInfo
        '
        Me.tpProcessInfo.Controls.Add(Me.livProcessInfo)
        Me.tpProcessInfo.Name = "tpProcessInfo"
        Me.tpProcessInfo.Size = New System.Drawing.Size(730, 429)
        Me.tpProcessInfo.Text = Localizator.SG.Tr("Загальна", 1698)
        '
        'livProcessInfo
        '
        Me.livProcessInfo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.livProcessInfo.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader4, Me.ColumnHeader8})
        Me.livProcessInfo.FullRowSelect = True
        Me.livProcessInfo.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.livProcessInfo.Location = New System.Drawing.Point(0, 0)
        Me.livProcessInfo.Name = "livProcessInfo"
        Me.livProcessInfo.Size = New System.Drawing.Size(733, 427)
        Me.livProcessInfo.TabIndex = 13
        Me.livProcessInfo.UseCompatibleStateImageBehavior = False
        Me.livProcessInfo.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = Localizator.SG.Tr(Localizator.SG.Tr("Властивість", 1699), 1699)
        Me.ColumnHeader4.Width = 178
        '
        'ColumnHeader8
        '
        Me.ColumnHeader8.Text = Localizator.SG.Tr(Localizator.SG.Tr("Значення", 1084), 1084)
        Me.ColumnHeader8.Width = 288
        '
        'tpExponent
        '
        Me.tpExponent.Controls.Add(Me.livExponent)
        Me.tpExponent.Name = "tpExponent"
        Me.tpExponent.Size = New System.Drawing.Size(730, 429)
        Me.tpExponent.Text = Localizator.SG.Tr("Експонент", 1700)
        '
        'livExponent
        '
        Me.livExponent.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.livExponent.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader9, Me.ColumnHeader10})
        Me.livExponent.Dock = System.Windows.Forms.DockStyle.Fill
        Me.livExponent.FullRowSelect = True
        Me.livExponent.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.livExponent.Location = New System.Drawing.Point(0, 0)
        Me.livExponent.Name = "livExponent"
        Me.livExponent.Size = New System.Drawing.Size(730, 429)
        Me.livExponent.TabIndex = 4
        Me.livExponent.UseCompatibleStateImageBehavior = False
        Me.livExponent.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader9
        '
        Me.ColumnHeader9.Text = Localizator.SG.Tr(Localizator.SG.Tr("Властивість", 1699), 1699)
        Me.ColumnHeader9.Width = 130
        '
        'ColumnHeader10
        '
        Me.ColumnHeader10.Text = Localizator.SG.Tr(Localizator.SG.Tr("Значення", 1084), 1084)
        Me.ColumnHeader10.Width = 333
        '
        'tpThreads
        '
        Me.tpThreads.Controls.Add(Me.livThreads)
        Me.tpThreads.Name = "tpThreads"
        Me.tpThreads.Size = New System.Drawing.Size(730, 429)
        Me.tpThreads.Text = Localizator.SG.Tr("Потоки", 1701)
        '
        'livThreads
        '
        Me.livThreads.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.livThreads.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader13, Me.ColumnHeader14, Me.ColumnHeader2, Me.ColumnHeader3})
        Me.livThreads.Dock = System.Windows.Forms.DockStyle.Fill
        Me.livThreads.FullRowSelect = True
        Me.livThreads.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.livThreads.HideSelection = False
        Me.livThreads.Location = New System.Drawing.Point(0, 0)
        Me.livThreads.Name = "livThreads"
        Me.livThreads.Size = New System.Drawing.Size(730, 429)
        Me.livThreads.TabIndex = 11
        Me.livThreads.UseCompatibleStateImageBehavior = False
        Me.livThreads.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader13
        '
        Me.ColumnHeader13.Text = Localizator.SG.Tr("ID", 1702)
        Me.ColumnHeader13.Width = 113
        '
        'ColumnHeader14
        '
        Me.ColumnHeader14.Text = Localizator.SG.Tr("Час запуску", 1703)
        Me.ColumnHeader14.Width = 200
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = Localizator.SG.Tr("Час запуску", 1704)
        Me.ColumnHeader2.Width = 200
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = Localizator.SG.Tr("Стан", 1295)
        '
        'tpModules
        '
        Me.tpModules.Controls.Add(Me.livModule)
        Me.tpModules.Name = "tpModules"
        Me.tpModules.Size = New System.Drawing.Size(730, 429)
        Me.tpModules.Text = Localizator.SG.Tr("Модули", 1705)
        '
        'livModule
        '
        Me.livModule.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.livModule.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader6, Me.ColumnHeader7, Me.ColumnHeader1, Me.ColumnHeader5})
        Me.livModule.ContextMenuStrip = Me.CMSMoudle
        Me.livModule.Dock = System.Windows.Forms.DockStyle.Fill
        Me.livModule.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.livModule.FullRowSelect = True
        Me.livModule.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.livModule.HideSelection = False
        Me.livModule.Location = New System.Drawing.Point(0, 0)
        Me.livModule.Name = "livModule"
        Me.livModule.Size = New System.Drawing.Size(730, 429)
        Me.livModule.TabIndex = 9
        Me.livModule.UseCompatibleStateImageBehavior = False
        Me.livModule.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader6
        '
        Me.ColumnHeader6.Text = Localizator.SG.Tr("Назва", 1706)
        Me.ColumnHeader6.Width = 126
        '
        'ColumnHeader7
        '
        Me.ColumnHeader7.Text = Localizator.SG.Tr(Localizator.SG.Tr("Шлях", 1666), 1666)
        Me.ColumnHeader7.Width = 280
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = Localizator.SG.Tr("Компанія", 1707)
        Me.ColumnHeader1.Width = 150
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Text = Localizator.SG.Tr("Опис", 1708)
        Me.ColumnHeader5.Width = 120
        '
        'CMSMoudle
        '
        Me.CMSMoudle.Name = "CMSMoudle"
        Me.CMSMoudle.Size = New System.Drawing.Size(61, 4)
        '
        'MTSMICheckAll
        '
        Me.MTSMICheckAll.Name = "MTSMICheckAll"
        Me.MTSMICheckAll.Size = New System.Drawing.Size(152, 22)
        Me.MTSMICheckAll.Text = Localizator.SG.Tr(Localizator.SG.Tr("Перевірити усі", 1709), 1709)
        '
        'MTSMICheckThis
        '
        Me.MTSMICheckThis.Name = "MTSMICheckThis"
        Me.MTSMICheckThis.Size = New System.Drawing.Size(152, 22)
        Me.MTSMICheckThis.Text = Localizator.SG.Tr(Localizator.SG.Tr("Перевірити вибрані", 1710), 1710)
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(159, 6)
        '
        'TSMEjectionDLL
        '
        Me.TSMEjectionDLL.Name = "TSMEjectionDLL"
        Me.TSMEjectionDLL.Size = New System.Drawing.Size(162, 22)
        Me.TSMEjectionDLL.Text = Localizator.SG.Tr("Видалити вибрані", 1695)
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(159, 6)
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(159, 6)
        '
        'TSMGoToFile
        '
        Me.TSMGoToFile.Name = "TSMGoToFile"
        Me.TSMGoToFile.Size = New System.Drawing.Size(162, 22)
        Me.TSMGoToFile.Text = Localizator.SG.Tr(Localizator.SG.Tr("Перейти в корінь", 1694), 1694)
        '
        'CMSCheck
        '
        Me.CMSCheck.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TSMICheckAll, Me.TSMICheckThis})
        Me.CMSCheck.Name = "CMSCheck"
        Me.CMSCheck.Size = New System.Drawing.Size(133, 48)
        '
        'TSMICheckAll
        '
        Me.TSMICheckAll.Name = "TSMICheckAll"
        Me.TSMICheckAll.Size = New System.Drawing.Size(132, 22)
        Me.TSMICheckAll.Text = Localizator.SG.Tr(Localizator.SG.Tr("Перевірити усі", 1709), 1709)
        '
        'TSMICheckThis
        '
        Me.TSMICheckThis.Name = "TSMICheckThis"
        Me.TSMICheckThis.Size = New System.Drawing.Size(132, 22)
        Me.TSMICheckThis.Text = Localizator.SG.Tr(Localizator.SG.Tr("Перевірити вибрані", 1710), 1710)
        '
        'ProcessViewerForm
        '
        Me.defaultLookAndFeel.LookAndFeel.SkinName = "Blue"
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(753, 569)
        Me.Controls.Add(Me.panel1)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ProcessViewerForm"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = Localizator.SG.Tr("Процеси", 1711)
        Me.panel1.ResumeLayout(False)
        Me.panel1.PerformLayout()
        Me.gr_ProcessInfo.ResumeLayout(False)
        CType(Me.picProcess, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TabControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.tpProcessInfo.ResumeLayout(False)
        Me.tpExponent.ResumeLayout(False)
        Me.tpThreads.ResumeLayout(False)
        Me.tpModules.ResumeLayout(False)
        Me.CMSCheck.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Private btnCancel As DevExpress.XtraEditors.SimpleButton
    Private btnPage1 As DevExpress.XtraEditors.SimpleButton
    Private btnPage2 As DevExpress.XtraEditors.SimpleButton
    Private btnPage3 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents cboName As System.Windows.Forms.ComboBox
    Friend WithEvents CMSCheck As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents CMSMoudle As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader10 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader13 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader14 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader6 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader7 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader8 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader9 As System.Windows.Forms.ColumnHeader
    Private defaultLookAndFeel As DevExpress.LookAndFeel.DefaultLookAndFeel
    Private gr_ProcessInfo As System.Windows.Forms.GroupBox
    Friend WithEvents lblModule As System.Windows.Forms.Label
    Friend WithEvents livExponent As System.Windows.Forms.ListView
    Friend WithEvents livModule As System.Windows.Forms.ListView
    Friend WithEvents livProcessInfo As System.Windows.Forms.ListView
    Friend WithEvents livThreads As System.Windows.Forms.ListView
    Friend WithEvents MTSMICheckAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MTSMICheckThis As System.Windows.Forms.ToolStripMenuItem
    Private panel1 As System.Windows.Forms.Panel
    Friend WithEvents picProcess As System.Windows.Forms.PictureBox
    Friend WithEvents TabControl1 As DevExpress.XtraTab.XtraTabControl
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tpExponent As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents tpModules As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents tpProcessInfo As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents tpThreads As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents TSMEjectionDLL As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSMGoToFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSMICheckAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSMICheckThis As System.Windows.Forms.ToolStripMenuItem

End Class
