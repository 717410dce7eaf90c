Partial Class OptionsPanel
    Inherits CollapsiblePanel

    Private components As System.ComponentModel.IContainer

    Protected Overrides Sub Dispose(disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private is_group_box As System.Windows.Forms.GroupBox
    Private ss_group_box As System.Windows.Forms.GroupBox

#Region "Component Designer generated code"

    Private Sub InitializeComponent()
        Me.is_group_box = New System.Windows.Forms.GroupBox()
        Me.ss_group_box = New System.Windows.Forms.GroupBox()
        Me.SuspendLayout()
        '
        '_headerLabel
        '
        Me._headerLabel.Location = New System.Drawing.Point(0, 0)
        Me._headerLabel.Size = New System.Drawing.Size(526, 18)
        '
        'is_group_box
        '
        Me.is_group_box.Location = New System.Drawing.Point(3, 47)
        Me.is_group_box.Name = "is_group_box"
        Me.is_group_box.Size = New System.Drawing.Size(518, 169)
        Me.is_group_box.TabIndex = 6
        Me.is_group_box.TabStop = False
        Me.is_group_box.Text = "InstallationInformation"
        '
        'ss_group_box
        '
        Me.ss_group_box.Location = New System.Drawing.Point(3, 225)
        Me.ss_group_box.Name = "ss_group_box"
        Me.ss_group_box.Size = New System.Drawing.Size(518, 169)
        Me.ss_group_box.TabIndex = 7
        Me.ss_group_box.TabStop = False
        Me.ss_group_box.Text = "ShortStatistics"
        '
        'StmInfoControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        MyBase.c = Localizator.SG.Tr("29919", 1562)
        Me.Controls.Add(Me.is_group_box)
        Me.Controls.Add(Me.ss_group_box)
        Me.Name = "StmInfoControl"
        Me.Size = New System.Drawing.Size(524, 397)
        Me.Controls.SetChildIndex(Me.ss_group_box, 0)
        Me.Controls.SetChildIndex(Me.is_group_box, 0)
        Me.Controls.SetChildIndex(Me._headerLabel, 0)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
