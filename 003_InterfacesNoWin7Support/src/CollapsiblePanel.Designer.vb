Partial Class CollapsiblePanel
	Inherits System.Windows.Forms.UserControl

	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			If components IsNot Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(disposing)
	End Sub

	Private components As System.ComponentModel.IContainer
	Protected _headerLabel As System.Windows.Forms.Label

	Private Sub InitializeComponent()
		Me._headerLabel = New System.Windows.Forms.Label()
		Me.SuspendLayout()
		'
		'classLabel
		'
		Me._headerLabel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me._headerLabel.BackColor = System.Drawing.Color.Transparent
		Me._headerLabel.Cursor = System.Windows.Forms.Cursors.Default
		Me._headerLabel.ForeColor = System.Drawing.Color.WhiteSmoke
		Me._headerLabel.Location = New System.Drawing.Point(2, -2)
		Me._headerLabel.Name = "classLabel"
		Me._headerLabel.Size = New System.Drawing.Size(811, 18)
		Me._headerLabel.TabIndex = 5
		Me._headerLabel.Text = "-"
		Me._headerLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		AddHandler _headerLabel.Paint, New System.Windows.Forms.PaintEventHandler(AddressOf Me.HeaderLabel_Paint)
		AddHandler _headerLabel.MouseDown, New System.Windows.Forms.MouseEventHandler(AddressOf Me.HandleHeaderMouseDown)
		'
		'SidebarPanel
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.Controls.Add(Me._headerLabel)
		Me.DoubleBuffered = True
		Me.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Name = "SidebarPanel"
		Me.Size = New System.Drawing.Size(818, 124)
		AddHandler Paint, New System.Windows.Forms.PaintEventHandler(AddressOf Me.CollapsiblePanel_Paint)
		AddHandler SizeChanged, New System.EventHandler(AddressOf Me.CollapsiblePanel_SizeChanged)
		Me.ResumeLayout(False)

	End Sub

End Class
