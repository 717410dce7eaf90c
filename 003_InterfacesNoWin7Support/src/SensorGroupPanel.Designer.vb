Partial Class SensorGroupPanel

    ''' <summary> 
    ''' Required designer variable.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    ''' <summary> 
    ''' Clean up any resources being used.
    ''' </summary>
    ''' <param name="disposing">true if managed resources should be disposed; otherwise, false.</param>
    Protected Overrides Sub Dispose(disposing As Boolean)
        If disposing AndAlso (components IsNot Nothing) Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private Sub InitializeComponent()
        Me.DrivesPanel = New System.Windows.Forms.Panel()
        Me.SuspendLayout()
        '
        'TitleLabel
        '
        Me._headerLabel.Location = New System.Drawing.Point(0, 0)
        Me._headerLabel.Size = New System.Drawing.Size(577, 18)
        Me._headerLabel.Text = ""
        '
        'DrivesPanel
        '
        Me.DrivesPanel.Anchor = (((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right)
        Me.DrivesPanel.AutoScroll = True
        Me.DrivesPanel.Location = New System.Drawing.Point(3, 21)
        Me.DrivesPanel.Name = "DrivesPanel"
        Me.DrivesPanel.Size = New System.Drawing.Size(574, 351)
        Me.DrivesPanel.TabIndex = 6
        '
        'TemperatureCurvesUserControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        MyBase.c = ""
        Me.Controls.Add(Me.DrivesPanel)
        Me.Name = "TemperatureCurvesUserControl"
        Me.Size = New System.Drawing.Size(577, 375)
        Me.Controls.SetChildIndex(Me.DrivesPanel, 0)
        Me.Controls.SetChildIndex(Me._headerLabel, 0)
        Me.ResumeLayout(False)

    End Sub

    Private DrivesPanel As System.Windows.Forms.Panel
End Class
