Partial Class SensorReadingRow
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

    #Region "Component Designer generated code"

    ''' <summary>
    ''' Required method for Designer support - do not modify
    ''' the contents of this method with the code editor.
    ''' </summary>
    Private Sub InitializeComponent()
        Me.minLabel = New System.Windows.Forms.Label()
        Me.maxLabel = New System.Windows.Forms.Label()
        Me.curLabel = New System.Windows.Forms.Label()
        Me.MinTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.MaxTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.CurrentTextEdit = New DevExpress.XtraEditors.TextEdit()
        CType(Me.MinTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MaxTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CurrentTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'minLabel
        '
        Me.minLabel.AutoEllipsis = True
        Me.minLabel.Location = New System.Drawing.Point(3, 0)
        Me.minLabel.Name = "minLabel"
        Me.minLabel.Size = New System.Drawing.Size(101, 20)
        Me.minLabel.TabIndex = 1
        Me.minLabel.Text = "***:"
        Me.minLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'maxLabel
        '
        Me.maxLabel.AutoSize = True
        Me.maxLabel.Location = New System.Drawing.Point(198, 3)
        Me.maxLabel.Name = "maxLabel"
        Me.maxLabel.Size = New System.Drawing.Size(24, 13)
        Me.maxLabel.TabIndex = 4
        Me.maxLabel.Text = "***:"
        Me.maxLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'curLabel
        '
        Me.curLabel.AutoSize = True
        Me.curLabel.Location = New System.Drawing.Point(304, 3)
        Me.curLabel.Name = "curLabel"
        Me.curLabel.Size = New System.Drawing.Size(27, 13)
        Me.curLabel.TabIndex = 6
        Me.curLabel.Text = "***:"
        Me.curLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'MinTextEdit
        '
        Me.MinTextEdit.Location = New System.Drawing.Point(110, 1)
        Me.MinTextEdit.Name = "MinTextEdit"
        Me.MinTextEdit.Properties.Appearance.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.MinTextEdit.Properties.Appearance.Options.UseBackColor = True
        Me.MinTextEdit.Properties.Appearance.Options.UseTextOptions = True
        Me.MinTextEdit.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.MinTextEdit.Properties.ReadOnly = True
        Me.MinTextEdit.Size = New System.Drawing.Size(85, 20)
        Me.MinTextEdit.TabIndex = 26
        '
        'MaxTextEdit
        '
        Me.MaxTextEdit.Location = New System.Drawing.Point(224, 1)
        Me.MaxTextEdit.Name = "MaxTextEdit"
        Me.MaxTextEdit.Properties.Appearance.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.MaxTextEdit.Properties.Appearance.Options.UseBackColor = True
        Me.MaxTextEdit.Properties.Appearance.Options.UseTextOptions = True
        Me.MaxTextEdit.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.MaxTextEdit.Properties.ReadOnly = True
        Me.MaxTextEdit.Size = New System.Drawing.Size(75, 20)
        Me.MaxTextEdit.TabIndex = 27
        '
        'CurrentTextEdit
        '
        Me.CurrentTextEdit.Location = New System.Drawing.Point(333, 1)
        Me.CurrentTextEdit.Name = "CurrentTextEdit"
        Me.CurrentTextEdit.Properties.Appearance.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.CurrentTextEdit.Properties.Appearance.Options.UseBackColor = True
        Me.CurrentTextEdit.Properties.Appearance.Options.UseTextOptions = True
        Me.CurrentTextEdit.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.CurrentTextEdit.Properties.ReadOnly = True
        Me.CurrentTextEdit.Size = New System.Drawing.Size(75, 20)
        Me.CurrentTextEdit.TabIndex = 28
        '
        'TemperatureCurvesRow
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.CurrentTextEdit)
        Me.Controls.Add(Me.MaxTextEdit)
        Me.Controls.Add(Me.MinTextEdit)
        Me.Controls.Add(Me.curLabel)
        Me.Controls.Add(Me.maxLabel)
        Me.Controls.Add(Me.minLabel)
        Me.Name = "TemperatureCurvesRow"
        Me.Size = New System.Drawing.Size(412, 22)
        CType(Me.MinTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MaxTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CurrentTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    #End Region

    Private minLabel As System.Windows.Forms.Label
    Private maxLabel As System.Windows.Forms.Label
    Private curLabel As System.Windows.Forms.Label
    Private MinTextEdit As DevExpress.XtraEditors.TextEdit
    Private MaxTextEdit As DevExpress.XtraEditors.TextEdit
    Private CurrentTextEdit As DevExpress.XtraEditors.TextEdit

End Class
