Partial Class RunPanel
    Inherits CollapsiblePanel

	''' <summary> 
	''' Обязательная переменная конструктора.
	''' </summary>
	Private components As System.ComponentModel.IContainer

	Private lblStatus As System.Windows.Forms.Label
	Private lblElapsed As System.Windows.Forms.Label
	Private lblCurrentItem As System.Windows.Forms.Label
	Private lblSummary As System.Windows.Forms.Label
	Private lblCurrentItemCaption As System.Windows.Forms.Label
	Private clusterMap As HeatGridControl
	Private btnDefrag As DevExpress.XtraEditors.SimpleButton
	Private lvTasks As DockedListView
	Private colIcon As System.Windows.Forms.ColumnHeader
	Private colLetter As System.Windows.Forms.ColumnHeader
	Private colSize As System.Windows.Forms.ColumnHeader
	Private colState As System.Windows.Forms.ColumnHeader
	Private colFragmented As System.Windows.Forms.ColumnHeader
	Private colPassProgress As System.Windows.Forms.ColumnHeader
	Private colStatus As System.Windows.Forms.ColumnHeader
	Private colTotalProgress As System.Windows.Forms.ColumnHeader
	Private btnAnalyze As DevExpress.XtraEditors.SimpleButton
	Private btnLegend As DevExpress.XtraEditors.SimpleButton
	Private chkAfterFinish As DevExpress.XtraEditors.CheckEdit

	''' <summary> 
	''' Освободить все используемые ресурсы.
	''' </summary>
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			If components IsNot Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(disposing)
	End Sub

	#Region "Код, автоматически созданный конструктором форм Windows"

	''' <summary> 
	''' Обязательный метод для поддержки конструктора - не изменяйте
	''' содержимое данного метода при помощи редактора кода.
	''' </summary>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.lblElapsed = New System.Windows.Forms.Label()
        Me.lblCurrentItem = New System.Windows.Forms.Label()
        Me.lblSummary = New System.Windows.Forms.Label()
        Me.lblCurrentItemCaption = New System.Windows.Forms.Label()
        Me.clusterMap = New HeatGridControl()
        Me.btnDefrag = New DevExpress.XtraEditors.SimpleButton()
        Me.lvTasks = New DockedListView()
        Me.colIcon = New System.Windows.Forms.ColumnHeader()
        Me.colLetter = New System.Windows.Forms.ColumnHeader()
        Me.colSize = New System.Windows.Forms.ColumnHeader()
        Me.colState = New System.Windows.Forms.ColumnHeader()
        Me.colFragmented = New System.Windows.Forms.ColumnHeader()
        Me.colPassProgress = New System.Windows.Forms.ColumnHeader()
        Me.colStatus = New System.Windows.Forms.ColumnHeader()
        Me.colTotalProgress = New System.Windows.Forms.ColumnHeader()
        Me.btnAnalyze = New DevExpress.XtraEditors.SimpleButton()
        Me.btnLegend = New DevExpress.XtraEditors.SimpleButton()
        Me.chkAfterFinish = New DevExpress.XtraEditors.CheckEdit()
        CType(Me.chkAfterFinish.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        '_headerLabel
        '
        Me._headerLabel.Location = New System.Drawing.Point(0, 0)
        Me._headerLabel.Size = New System.Drawing.Size(671, 18)
        Me._headerLabel.Text = StringDecryptor.DecodeString("", 4)
        '
        'lblStatus
        '
        Me.lblStatus.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.lblStatus.AutoEllipsis = True
        Me.lblStatus.Location = New System.Drawing.Point(3, 245)
        Me.lblStatus.Name = StringDecryptor.DecodeString("", 6)
        Me.lblStatus.Size = New System.Drawing.Size(579, 16)
        Me.lblStatus.TabIndex = 10
        Me.lblStatus.Text = StringDecryptor.DecodeString("", 4)
        '
        'lblElapsed
        '
        Me.lblElapsed.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.lblElapsed.AutoEllipsis = True
        Me.lblElapsed.Location = New System.Drawing.Point(3, 261)
        Me.lblElapsed.Name = StringDecryptor.DecodeString("", 3)
        Me.lblElapsed.Size = New System.Drawing.Size(175, 13)
        Me.lblElapsed.TabIndex = 9
        Me.lblElapsed.Text = StringDecryptor.DecodeString("", 6)
        '
        'lblCurrentItem
        '
        Me.lblCurrentItem.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.lblCurrentItem.AutoEllipsis = True
        Me.lblCurrentItem.Location = New System.Drawing.Point(115, 229)
        Me.lblCurrentItem.Name = StringDecryptor.DecodeString("", 0)
        Me.lblCurrentItem.Size = New System.Drawing.Size(567, 16)
        Me.lblCurrentItem.TabIndex = 8
        Me.lblCurrentItem.Text = StringDecryptor.DecodeString("", 7)
        '
        'lblSummary
        '
        Me.lblSummary.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.lblSummary.AutoEllipsis = True
        Me.lblSummary.AutoSize = True
        Me.lblSummary.Location = New System.Drawing.Point(3, 213)
        Me.lblSummary.Name = StringDecryptor.DecodeString("", 3)
        Me.lblSummary.Size = New System.Drawing.Size(82, 13)
        Me.lblSummary.TabIndex = 22
        Me.lblSummary.Text = StringDecryptor.DecodeString("", 1)
        '
        'lblCurrentItemCaption
        '
        Me.lblCurrentItemCaption.Location = New System.Drawing.Point(3, 229)
        Me.lblCurrentItemCaption.Name = StringDecryptor.DecodeString("", 2)
        Me.lblCurrentItemCaption.Size = New System.Drawing.Size(122, 16)
        Me.lblCurrentItemCaption.TabIndex = 24
        Me.lblCurrentItemCaption.Text = StringDecryptor.DecodeString("", 2)
        '
        'clusterMap
        '
        Me.clusterMap.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.clusterMap.BackColor = System.Drawing.Color.FromArgb(223, 240, 248)
        Me.clusterMap.Cursor = System.Windows.Forms.Cursors.Default
        Me.clusterMap.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.clusterMap.Location = New System.Drawing.Point(6, 282)
        Me.clusterMap.Name = StringDecryptor.DecodeString("", 0)
        Me.clusterMap.Size = New System.Drawing.Size(660, 143)
        Me.clusterMap.TabIndex = 27
        AddHandler Me.clusterMap.Resize, AddressOf Me.ClusterMap_Resize
        '
        'btnDefrag
        '
        Me.btnDefrag.Appearance.Options.UseForeColor = True
        Me.btnDefrag.Location = New System.Drawing.Point(6, 27)
        Me.btnDefrag.LookAndFeel.SkinName = StringDecryptor.DecodeString("", 4)
        Me.btnDefrag.LookAndFeel.UseDefaultLookAndFeel = False
        Me.btnDefrag.Name = StringDecryptor.DecodeString("", 4)
        Me.btnDefrag.Size = New System.Drawing.Size(157, 31)
        Me.btnDefrag.TabIndex = 29
        Me.btnDefrag.Text = StringDecryptor.DecodeString("", 1)
        '
        'lvTasks
        '
        Me.lvTasks.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.lvTasks.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colIcon, Me.colLetter, Me.colSize, Me.colState, Me.colFragmented, Me.colPassProgress, Me.colStatus, Me.colTotalProgress})
        Me.lvTasks.FullRowSelect = True
        Me.lvTasks.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvTasks.SelectedBackColor = System.Drawing.SystemColors.Highlight
        Me.lvTasks.SelectedTextColor = System.Drawing.SystemColors.HighlightText
        Me.lvTasks.Location = New System.Drawing.Point(6, 64)
        Me.lvTasks.Name = StringDecryptor.DecodeString("", 5)
        Me.lvTasks.Size = New System.Drawing.Size(660, 135)
        Me.lvTasks.TabIndex = 30
        Me.lvTasks.InactiveBackColor = System.Drawing.SystemColors.Control
        Me.lvTasks.UseCompatibleStateImageBehavior = False
        AddHandler Me.lvTasks.Resize, AddressOf Me.LvTasks_Resize
        '
        'colIcon
        '
        Me.colIcon.Text = ""
        Me.colIcon.Width = 23
        '
        'colLetter
        '
        Me.colLetter.Text = StringDecryptor.DecodeString("", 8)
        Me.colLetter.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.colLetter.Width = 33
        '
        'colSize
        '
        Me.colSize.Text = StringDecryptor.DecodeString("", 5)
        Me.colSize.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.colSize.Width = 66
        '
        'colState
        '
        Me.colState.Text = StringDecryptor.DecodeString("", 3)
        Me.colState.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.colState.Width = 83
        '
        'colFragmented
        '
        Me.colFragmented.Text = StringDecryptor.DecodeString("", 4)
        Me.colFragmented.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.colFragmented.Width = 88
        '
        'colPassProgress
        '
        Me.colPassProgress.Text = StringDecryptor.DecodeString("", 2)
        Me.colPassProgress.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.colPassProgress.Width = 103
        '
        'colStatus
        '
        Me.colStatus.Text = StringDecryptor.DecodeString("", 2)
        Me.colStatus.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.colStatus.Width = 133
        '
        'colTotalProgress
        '
        Me.colTotalProgress.Text = StringDecryptor.DecodeString("", 1)
        Me.colTotalProgress.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.colTotalProgress.Width = 112
        '
        'btnAnalyze
        '
        Me.btnAnalyze.Appearance.Options.UseForeColor = True
        Me.btnAnalyze.Location = New System.Drawing.Point(184, 27)
        Me.btnAnalyze.LookAndFeel.SkinName = StringDecryptor.DecodeString("", 5)
        Me.btnAnalyze.LookAndFeel.UseDefaultLookAndFeel = False
        Me.btnAnalyze.Name = StringDecryptor.DecodeString("", 7)
        Me.btnAnalyze.Size = New System.Drawing.Size(157, 31)
        Me.btnAnalyze.TabIndex = 31
        Me.btnAnalyze.Text = StringDecryptor.DecodeString("", 7)
        AddHandler Me.btnAnalyze.Click, AddressOf Me.BtnAnalyze_Click
        '
        'btnLegend
        '
        Me.btnLegend.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        Me.btnLegend.Location = New System.Drawing.Point(509, 245)
        Me.btnLegend.LookAndFeel.SkinName = StringDecryptor.DecodeString("", 3)
        Me.btnLegend.LookAndFeel.UseDefaultLookAndFeel = False
        Me.btnLegend.Name = StringDecryptor.DecodeString("", 7)
        Me.btnLegend.Size = New System.Drawing.Size(157, 31)
        Me.btnLegend.TabIndex = 32
        Me.btnLegend.Text = StringDecryptor.DecodeString("", 1)
        AddHandler Me.btnLegend.Click, AddressOf Me.BtnLegend_Click
        '
        'chkAfterFinish
        '
        Me.chkAfterFinish.Location = New System.Drawing.Point(365, 39)
        Me.chkAfterFinish.Name = StringDecryptor.DecodeString("", 2)
        Me.chkAfterFinish.Properties.Caption = StringDecryptor.DecodeString("", 5)
        Me.chkAfterFinish.Size = New System.Drawing.Size(301, 19)
        Me.chkAfterFinish.TabIndex = 33
        '
        'RunPanel
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.Title = StringDecryptor.DecodeString("", 4)
        Me.Controls.Add(Me.chkAfterFinish)
        Me.Controls.Add(Me.btnLegend)
        Me.Controls.Add(Me.btnAnalyze)
        Me.Controls.Add(Me.lvTasks)
        Me.Controls.Add(Me.btnDefrag)
        Me.Controls.Add(Me.clusterMap)
        Me.Controls.Add(Me.lblCurrentItem)
        Me.Controls.Add(Me.lblCurrentItemCaption)
        Me.Controls.Add(Me.lblSummary)
        Me.Controls.Add(Me.lblStatus)
        Me.Controls.Add(Me.lblElapsed)
        Me.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Name = StringDecryptor.DecodeString("", 5)
        Me.Size = New System.Drawing.Size(671, 459)
        Me.Controls.SetChildIndex(Me._headerLabel, 0)
        Me.Controls.SetChildIndex(Me.lblElapsed, 0)
        Me.Controls.SetChildIndex(Me.lblStatus, 0)
        Me.Controls.SetChildIndex(Me.lblSummary, 0)
        Me.Controls.SetChildIndex(Me.lblCurrentItemCaption, 0)
        Me.Controls.SetChildIndex(Me.lblCurrentItem, 0)
        Me.Controls.SetChildIndex(Me.clusterMap, 0)
        Me.Controls.SetChildIndex(Me.btnDefrag, 0)
        Me.Controls.SetChildIndex(Me.lvTasks, 0)
        Me.Controls.SetChildIndex(Me.btnAnalyze, 0)
        Me.Controls.SetChildIndex(Me.btnLegend, 0)
        Me.Controls.SetChildIndex(Me.chkAfterFinish, 0)
        CType(Me.chkAfterFinish.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

#End Region

End Class
