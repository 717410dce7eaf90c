Imports DevExpress.XtraEditors

Partial Public Class TweaksPage
    Inherits TaskRunnerBase(Of DeletableEntry)

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso (Not ev_hndle Is Nothing) Then
            ev_hndle.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private Sub InitializeComponent()
        Me.ev_hndle = New System.ComponentModel.Container
        Dim lvitem_all_tweaks As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("")
        Dim lvitem1 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("")
        Dim lvitem2 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("")
        Dim lvitem3 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("")
        Dim lvitem4 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("")
        Dim lvitem5 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("")
        Dim lvitem6 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("")
        Me.swBackup = New DevExpress.XtraEditors.SimpleButton()
        Me.swBackupDefaults = New DevExpress.XtraEditors.SimpleButton()
        Me.swOpenLogFolder = New DevExpress.XtraEditors.SimpleButton()
        Me.lvTweaks = New DockedListView()
        Me.lvcColumnNum = New System.Windows.Forms.ColumnHeader()
        Me.olvTweak = New System.Windows.Forms.ColumnHeader()
        Me.lvmuTweak = New System.Windows.Forms.ColumnHeader()
        Me.olvHint = New System.Windows.Forms.ColumnHeader()
        Me.olvDesc = New System.Windows.Forms.ColumnHeader()
        Me.lvcCurSettingsLbl = New DevExpress.XtraEditors.LabelControl()
        Me.lvCurSettings = New DockedListView()
        Me.lvmcColumnNum = New System.Windows.Forms.ColumnHeader()
        Me.lvsTweak = New System.Windows.Forms.ColumnHeader()
        Me.lvsHint = New System.Windows.Forms.ColumnHeader()
        Me.lvhcSection = New System.Windows.Forms.ColumnHeader()
        Me.lvcHint = New System.Windows.Forms.ColumnHeader()
        Me.lvcHint2 = New System.Windows.Forms.ColumnHeader()
        Me.olvvcSection = New System.Windows.Forms.ColumnHeader()
        Me.olvvcDefinition = New System.Windows.Forms.ColumnHeader()
        Me.lvTweakSettings = New ProgramsLauncherButton()
        Me.SuspendLayout()
        '
        '_headerLabel
        '
        Me._headerLabel.Location = New System.Drawing.Point(0, 0)
        Me._headerLabel.Size = New System.Drawing.Size(863, 18)
        Me._headerLabel.Text = "@4"
        '
        'swBackup
        '
        Me.swBackup.Location = New System.Drawing.Point(6, 30)
        Me.swBackup.LookAndFeel.SkinName = "Stardust"
        Me.swBackup.LookAndFeel.UseDefaultLookAndFeel = False
        Me.swBackup.Name = "swBackup"
        Me.swBackup.Size = New System.Drawing.Size(157, 31)
        Me.swBackup.TabIndex = 30
        Me.swBackup.Text = "swBackup"
        '
        'swBackupDefaults
        '
        Me.swBackupDefaults.Location = New System.Drawing.Point(208, 30)
        Me.swBackupDefaults.LookAndFeel.SkinName = "Black and White"
        Me.swBackupDefaults.LookAndFeel.UseDefaultLookAndFeel = False
        Me.swBackupDefaults.Name = "swBackupDefaults"
        Me.swBackupDefaults.Size = New System.Drawing.Size(168, 31)
        Me.swBackupDefaults.TabIndex = 31
        Me.swBackupDefaults.Text = "swBackupDefaults"
        '
        'swOpenLogFolder
        '
        Me.swOpenLogFolder.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.swOpenLogFolder.Enabled = False
        Me.swOpenLogFolder.Location = New System.Drawing.Point(701, 30)
        Me.swOpenLogFolder.LookAndFeel.SkinName = "Pumpkin"
        Me.swOpenLogFolder.LookAndFeel.UseDefaultLookAndFeel = False
        Me.swOpenLogFolder.Name = "swOpenLogFolder"
        Me.swOpenLogFolder.Size = New System.Drawing.Size(157, 31)
        Me.swOpenLogFolder.TabIndex = 32
        Me.swOpenLogFolder.Text = "swOpenLogFolder"
        '
        'lvTweaks
        '
        Me.lvTweaks.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvTweaks.BackColor = System.Drawing.SystemColors.Window
        Me.lvTweaks.CheckBoxes = True
        Me.lvTweaks.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.lvcColumnNum, Me.olvTweak, Me.lvmuTweak, Me.olvHint, Me.olvDesc})
        Me.lvTweaks.FullRowSelect = True
        Me.lvTweaks.SelectedBackColor = System.Drawing.SystemColors.Highlight
        Me.lvTweaks.SelectedTextColor = System.Drawing.SystemColors.HighlightText
        Me.lvTweaks.Location = New System.Drawing.Point(6, 315)
        Me.lvTweaks.Name = "lvTweaks"
        Me.lvTweaks.Size = New System.Drawing.Size(852, 175)
        Me.lvTweaks.TabIndex = 67
        Me.lvTweaks.InactiveBackColor = System.Drawing.SystemColors.Control
        Me.lvTweaks.UseCompatibleStateImageBehavior = False
        AddHandler Me.lvTweaks.ColumnClick, AddressOf Me.lvTweaks_ColumnClick
        AddHandler Me.lvTweaks.Resize, AddressOf Me.lvTweaks_Resize
        '
        'lvcColumnNum
        '
        Me.lvcColumnNum.Text = "@4"
        Me.lvcColumnNum.Width = 24
        '
        'olvTweak
        '
        Me.olvTweak.Text = "@1"
        Me.olvTweak.Width = 291
        '
        'lvmuTweak
        '
        Me.lvmuTweak.Text = "@5"
        Me.lvmuTweak.Width = 71
        Me.lvmuTweak.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'olvHint
        '
        Me.olvHint.Text = "@7"
        Me.olvHint.Width = 116
        '
        'olvDesc
        '
        Me.olvDesc.Text = "@1"
        Me.olvDesc.Width = 307
        '
        'lvcCurSettingsLbl
        '
        Me.lvcCurSettingsLbl.Location = New System.Drawing.Point(19, 296)
        Me.lvcCurSettingsLbl.Name = "lvcCurSettingsLbl"
        Me.lvcCurSettingsLbl.Size = New System.Drawing.Size(32, 13)
        Me.lvcCurSettingsLbl.TabIndex = 66
        Me.lvcCurSettingsLbl.Text = "@2"
        '
        'lvCurSettings
        '
        Me.lvCurSettings.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvCurSettings.BackColor = System.Drawing.SystemColors.Window
        Me.lvCurSettings.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.lvmcColumnNum, Me.lvsTweak, Me.lvsHint, Me.lvhcSection, Me.lvcHint, Me.lvcHint2, Me.olvvcSection, Me.olvvcDefinition})
        Me.lvCurSettings.FullRowSelect = True
        Me.lvCurSettings.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvCurSettings.SelectedBackColor = System.Drawing.SystemColors.Highlight
        Me.lvCurSettings.SelectedTextColor = System.Drawing.SystemColors.HighlightText
        Me.lvCurSettings.Items.AddRange(New System.Windows.Forms.ListViewItem() {lvitem_all_tweaks, lvitem1, lvitem2, lvitem3, lvitem4, lvitem5, lvitem6})
        Me.lvCurSettings.Location = New System.Drawing.Point(6, 64)
        Me.lvCurSettings.Name = "lvCurSettings"
        Me.lvCurSettings.SmallImageHeight = 25
        Me.lvCurSettings.Size = New System.Drawing.Size(852, 218)
        Me.lvCurSettings.TabIndex = 65
        Me.lvCurSettings.InactiveBackColor = System.Drawing.SystemColors.Control
        Me.lvCurSettings.UseCompatibleStateImageBehavior = False
        AddHandler Me.lvCurSettings.Resize, AddressOf Me.lvCurSettings_Resize
        '
        'lvmcColumnNum
        '
        Me.lvmcColumnNum.Text = "@8"
        Me.lvmcColumnNum.Width = 76
        '
        'lvsTweak
        '
        Me.lvsTweak.Text = "@1"
        Me.lvsTweak.Width = 92
        '
        'lvsHint
        '
        Me.lvsHint.Text = "@2"
        Me.lvsHint.Width = 76
        '
        'lvhcSection
        '
        Me.lvhcSection.Text = "@8"
        Me.lvhcSection.Width = 295
        '
        'lvcHint
        '
        Me.lvcHint.Text = "@3"
        Me.lvcHint.Width = 80
        '
        'lvcHint2
        '
        Me.lvcHint2.Text = "@6"
        Me.lvcHint2.Width = 80
        '
        'olvvcSection
        '
        Me.olvvcSection.Text = "@7"
        Me.olvvcSection.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.olvvcSection.Width = 72
        '
        'olvvcDefinition
        '
        Me.olvvcDefinition.Text = "@7"
        Me.olvvcDefinition.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.olvvcDefinition.Width = 70
        '
        'lvTweakSettings
        '
        Me.lvTweakSettings.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvTweakSettings.Cursor = System.Windows.Forms.Cursors.Default
        Me.lvTweakSettings.Location = New System.Drawing.Point(701, 283)
        Me.lvTweakSettings.LookAndFeel.SkinName = "Stardust"
        Me.lvTweakSettings.LookAndFeel.UseDefaultLookAndFeel = False
        Me.lvTweakSettings.Name = "lvTweakSettings"
        Me.lvTweakSettings.Size = New System.Drawing.Size(157, 31)
        Me.lvTweakSettings.TabIndex = 68
        Me.lvTweakSettings.Text = "lvTweakSettings"
        '
        'TweaksPage
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.c = "lvTweakSettings"
        Me.Controls.Add(Me.lvTweakSettings)
        Me.Controls.Add(Me.lvTweaks)
        Me.Controls.Add(Me.lvcCurSettingsLbl)
        Me.Controls.Add(Me.lvCurSettings)
        Me.Controls.Add(Me.swBackup)
        Me.Controls.Add(Me.swBackupDefaults)
        Me.Controls.Add(Me.swOpenLogFolder)
        Me.Name = "TwkWindow"
        Me.Size = New System.Drawing.Size(863, 493)
        Me.Controls.SetChildIndex(Me.swOpenLogFolder, 0)
        Me.Controls.SetChildIndex(Me.swBackupDefaults, 0)
        Me.Controls.SetChildIndex(Me.swBackup, 0)
        Me.Controls.SetChildIndex(Me._headerLabel, 0)
        Me.Controls.SetChildIndex(Me.lvCurSettings, 0)
        Me.Controls.SetChildIndex(Me.lvcCurSettingsLbl, 0)
        Me.Controls.SetChildIndex(Me.lvTweaks, 0)
        Me.Controls.SetChildIndex(Me.lvTweakSettings, 0)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Private ev_hndle As System.ComponentModel.IContainer

    Private swBackup As SimpleButton
    Private swBackupDefaults As SimpleButton
    Private swOpenLogFolder As SimpleButton
    Private lvTweaks As DockedListView
    Private lvcColumnNum As System.Windows.Forms.ColumnHeader
    Private olvTweak As System.Windows.Forms.ColumnHeader
    Private lvmuTweak As System.Windows.Forms.ColumnHeader
    Private olvHint As System.Windows.Forms.ColumnHeader
    Private olvDesc As System.Windows.Forms.ColumnHeader
    Private lvcCurSettingsLbl As LabelControl
    Private lvCurSettings As DockedListView
    Private lvmcColumnNum As System.Windows.Forms.ColumnHeader
    Private lvsTweak As System.Windows.Forms.ColumnHeader
    Private lvsHint As System.Windows.Forms.ColumnHeader
    Private lvhcSection As System.Windows.Forms.ColumnHeader
    Private lvcHint As System.Windows.Forms.ColumnHeader
    Private lvcHint2 As System.Windows.Forms.ColumnHeader
    Private olvvcSection As System.Windows.Forms.ColumnHeader
    Private olvvcDefinition As System.Windows.Forms.ColumnHeader
    Private lvTweakSettings As ProgramsLauncherButton

End Class
