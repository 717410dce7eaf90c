Partial Class IntervalSelectorControl
    Inherits System.Windows.Forms.UserControl

    Protected Overrides Sub Dispose(disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Private Sub InitializeComponent()
        Me.lIntervalHeader = New System.Windows.Forms.Label()
        Me.ControlLayout = New System.Windows.Forms.FlowLayoutPanel()
        Me.SuspendLayout()
        '
        'lIntervalHeader
        '
        Me.lIntervalHeader.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lIntervalHeader.AutoEllipsis = True
        Me.lIntervalHeader.ForeColor = System.Drawing.Color.Navy
        Me.lIntervalHeader.Location = New System.Drawing.Point(0, 0)
        Me.lIntervalHeader.Name = "lIntervalHeader"
        Me.lIntervalHeader.Size = New System.Drawing.Size(251, 28)
        Me.lIntervalHeader.TabIndex = 1
        Me.lIntervalHeader.Text = StringDecryptor.DecodeString("", 1)
        '
        'ControlLayout
        '
        Me.ControlLayout.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ControlLayout.ForeColor = System.Drawing.Color.Navy
        Me.ControlLayout.Location = New System.Drawing.Point(0, 31)
        Me.ControlLayout.Name = "ControlLayout"
        Me.ControlLayout.Size = New System.Drawing.Size(251, 103)
        Me.ControlLayout.TabIndex = 2
        '
        'IntervalSelectorControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.ControlLayout)
        Me.Controls.Add(Me.lIntervalHeader)
        Me.DoubleBuffered = True
        Me.Name = "IntervalSelectorControl"
        Me.Size = New System.Drawing.Size(251, 134)
        Me.ResumeLayout(False)

    End Sub

    Private lIntervalHeader As System.Windows.Forms.Label
    Private ControlLayout As System.Windows.Forms.FlowLayoutPanel

End Class
