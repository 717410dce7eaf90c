Partial Class SelectTweakerControl
    Inherits System.Windows.Forms.UserControl

    Protected Overrides Sub Dispose(disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Private Sub InitializeComponent()
        Me.llCotrols = New System.Windows.Forms.FlowLayoutPanel()
        Me.lNoItems = New System.Windows.Forms.Label()
        Me.lbSelectHeader = New System.Windows.Forms.Label()
        Me.llCotrols.SuspendLayout()
        Me.SuspendLayout()
        '
        'llCotrols
        '
        Me.llCotrols.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.llCotrols.Controls.Add(Me.lNoItems)
        Me.llCotrols.Location = New System.Drawing.Point(0, 25)
        Me.llCotrols.Name = "llCotrols"
        Me.llCotrols.Size = New System.Drawing.Size(342, 68)
        Me.llCotrols.TabIndex = 4
        '
        'lNoItems
        '
        Me.lNoItems.AutoSize = True
        Me.lNoItems.Location = New System.Drawing.Point(3, 0)
        Me.lNoItems.Name = "lNoItems"
        Me.lNoItems.Size = New System.Drawing.Size(57, 13)
        Me.lNoItems.TabIndex = 0
        Me.lNoItems.Text = StringDecryptor.DecodeString("", 5)
        Me.lNoItems.Visible = False
        '
        'lbSelectHeader
        '
        Me.lbSelectHeader.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbSelectHeader.Location = New System.Drawing.Point(3, 1)
        Me.lbSelectHeader.Name = "lbSelectHeader"
        Me.lbSelectHeader.Size = New System.Drawing.Size(336, 28)
        Me.lbSelectHeader.TabIndex = 3
        Me.lbSelectHeader.Text = StringDecryptor.DecodeString("", 2)
        '
        'SelectTweakerControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.llCotrols)
        Me.Controls.Add(Me.lbSelectHeader)
        Me.DoubleBuffered = True
        Me.Name = "SelectTweakerControl"
        Me.Size = New System.Drawing.Size(342, 93)
        Me.llCotrols.ResumeLayout(False)
        Me.llCotrols.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Private llCotrols As System.Windows.Forms.FlowLayoutPanel
    Private lbSelectHeader As System.Windows.Forms.Label
    Private lNoItems As System.Windows.Forms.Label

End Class
