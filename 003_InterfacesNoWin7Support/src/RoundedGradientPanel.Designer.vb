Partial Class RoundedGradientPanel
	Inherits UserControl

	Private Sub InitializeComponent()

		SuspendLayout()

		BackColor = Color.Transparent
		PaintBorderStyle = Windows.Forms.BorderStyle.None

		ResumeLayout(False)
	End Sub

End Class
