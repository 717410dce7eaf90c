Partial Class ReminderPanel
    Inherits System.Windows.Forms.UserControl

    Protected Overrides Sub Dispose(disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Private Sub InitializeComponent()
        Me.btnShowHidden = New DevExpress.XtraEditors.SimpleButton()
        Me.SuspendLayout()
        '
        'btnShowHidden
        '
        Me.btnShowHidden.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        Me.btnShowHidden.Location = New System.Drawing.Point(489, 4)
        Me.btnShowHidden.LookAndFeel.SkinName = StringDecryptor.DecodeString("", 6)
        Me.btnShowHidden.LookAndFeel.UseDefaultLookAndFeel = False
        Me.btnShowHidden.Name = StringDecryptor.DecodeString("", 8)
        Me.btnShowHidden.Size = New System.Drawing.Size(150, 27)
        Me.btnShowHidden.TabIndex = 1
        Me.btnShowHidden.Text = StringDecryptor.DecodeString("", 8)
        AddHandler Me.btnShowHidden.Click, AddressOf btnShowHidden_Click
        '
        'ReminderPanel
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0F, 13.0F)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.Controls.Add(Me.btnShowHidden)
        Me.DoubleBuffered = True
        Me.Name = StringDecryptor.DecodeString("", 7)
        Me.Size = New System.Drawing.Size(642, 448)
        Me.ResumeLayout(False)
    End Sub

    Private btnShowHidden As DevExpress.XtraEditors.SimpleButton

End Class
