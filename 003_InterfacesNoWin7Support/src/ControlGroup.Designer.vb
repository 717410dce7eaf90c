Partial Class ControlGroup
	Inherits CollapsiblePanel

	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			If components IsNot Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(disposing)
	End Sub

	Private components As System.ComponentModel.IContainer

	Private Sub InitializeComponent()
		Me.SuspendLayout()
		'
		'classLabel
		'
		Me._headerLabel.Size = New System.Drawing.Size(528, 18)
		'
		'SidebarPanel
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.Name = "SidebarPanel"
		Me.Size = New System.Drawing.Size(526, 303)
		Me.ResumeLayout(False)

	End Sub
End Class
