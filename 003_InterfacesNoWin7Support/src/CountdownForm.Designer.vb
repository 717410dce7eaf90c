Partial Class CountdownForm
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Protected Overrides Sub Dispose(disposing As Boolean)
        If disposing Then
            If components IsNot Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.SimpleButton2 = New DevExpress.XtraEditors.SimpleButton()
        Me.Label1 = New DevExpress.XtraEditors.LabelControl()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.SuspendLayout()
        '
        'SimpleButton2
        '
        Me.SimpleButton2.Appearance.Options.UseForeColor = True
        Me.SimpleButton2.Location = New System.Drawing.Point(295, 59)
        Me.SimpleButton2.LookAndFeel.SkinName = "Seven Classic"
        Me.SimpleButton2.LookAndFeel.UseDefaultLookAndFeel = False
        Me.SimpleButton2.Name = "SimpleButton2"
        Me.SimpleButton2.Size = New System.Drawing.Size(157, 31)
        Me.SimpleButton2.TabIndex = 30
        Me.SimpleButton2.Text = "No"
        AddHandler Me.SimpleButton2.Click, New System.EventHandler(AddressOf Me.SimpleButton1_Click)
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(76, 28)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(317, 13)
        Me.Label1.TabIndex = 31
        Me.Label1.Text = "LabelControl1"
        '
        'Timer1
        '
        Me.Timer1.Interval = 1000
        AddHandler Me.Timer1.Tick, New System.EventHandler(AddressOf Me.Timer1_Tick)
        '
        'RestartForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(464, 102)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.SimpleButton2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "RestartForm"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Gtweaks"
        AddHandler Me.Load, New System.EventHandler(AddressOf Me.RestartForm_Load)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private SimpleButton2 As DevExpress.XtraEditors.SimpleButton
    Private Label1 As DevExpress.XtraEditors.LabelControl
    Private Timer1 As System.Windows.Forms.Timer

End Class
