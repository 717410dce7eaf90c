Partial Class InfoDialog

    Private components As System.ComponentModel.IContainer
    Private pictureBox1 As System.Windows.Forms.PictureBox
    Private cbFahrenheit As BooleanTweakCheckBox
    Private simpleButton1 As DevExpress.XtraEditors.SimpleButton

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private Sub InitializeComponent()
        Me.pictureBox1 = New System.Windows.Forms.PictureBox()
        Me.simpleButton1 = New DevExpress.XtraEditors.SimpleButton()
        Me.cbFahrenheit = New BooleanTweakCheckBox()
        CType(Me.pictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbFahrenheit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pictureBox1
        '
        Me.pictureBox1.Location = New System.Drawing.Point(-1, -1)
        Me.pictureBox1.Name = StringDecryptor.DecodeString("", 3)
        Me.pictureBox1.Size = New System.Drawing.Size(540, 270)
        Me.pictureBox1.TabIndex = 0
        Me.pictureBox1.TabStop = False
        '
        'simpleButton1
        '
        Me.simpleButton1.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.simpleButton1.Location = New System.Drawing.Point(388, 277)
        Me.simpleButton1.Name = StringDecryptor.DecodeString("", 0)
        Me.simpleButton1.Size = New System.Drawing.Size(139, 31)
        Me.simpleButton1.TabIndex = 3
        Me.simpleButton1.Text = StringDecryptor.DecodeString("", 3)
        AddHandler Me.simpleButton1.Click, AddressOf Me.CloseButtonClick
        '
        'cbFahrenheit
        '
        Me.cbFahrenheit.RunInBackground = False
        Me.cbFahrenheit.Location = New System.Drawing.Point(12, 275)
        Me.cbFahrenheit.MaximumSize = New System.Drawing.Size(1000, 30)
        Me.cbFahrenheit.Name = StringDecryptor.DecodeString("", 8)
        Me.cbFahrenheit.Properties.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.cbFahrenheit.Properties.Appearance.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cbFahrenheit.Properties.Appearance.Options.UseBackColor = True
        Me.cbFahrenheit.Properties.Appearance.Options.UseForeColor = True
        Me.cbFahrenheit.Properties.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.Default
        Me.cbFahrenheit.Properties.Caption = StringDecryptor.DecodeString("", 6)
        Me.cbFahrenheit.Properties.LookAndFeel.SkinName = StringDecryptor.DecodeString("", 5)
        Me.cbFahrenheit.Properties.LookAndFeel.UseDefaultLookAndFeel = False
        Me.cbFahrenheit.Size = New System.Drawing.Size(300, 19)
        Me.cbFahrenheit.TabIndex = 2
        Me.cbFahrenheit.Tweaker = Nothing
        Me.cbFahrenheit.IsPersistent = True
        '
        'InfoDialog
        '
        Me.AcceptButton = Me.simpleButton1
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.simpleButton1
        Me.ClientSize = New System.Drawing.Size(539, 315)
        Me.Controls.Add(Me.simpleButton1)
        Me.Controls.Add(Me.cbFahrenheit)
        Me.Controls.Add(Me.pictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = StringDecryptor.DecodeString("", 6)
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = StringDecryptor.DecodeString("", 8)
        CType(Me.pictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbFahrenheit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
    End Sub

End Class
