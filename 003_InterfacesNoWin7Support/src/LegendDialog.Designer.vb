Partial Class LegendDialog
    Inherits BaseForm

    Private components As System.ComponentModel.IContainer = Nothing
    Private lowFreqLabel As System.Windows.Forms.Label
    Private Label2 As System.Windows.Forms.Label
    Private Label4 As System.Windows.Forms.Label
    Private Label7 As System.Windows.Forms.Label
    Private Label8 As System.Windows.Forms.Label
    Private Label1 As System.Windows.Forms.Label
    Private Label3 As System.Windows.Forms.Label
    Private btnClose As DevExpress.XtraEditors.SimpleButton

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)

        If disposing AndAlso (Not Me.components Is Nothing) Then
            Me.components.Dispose()
        End If

        MyBase.Dispose(disposing)
    End Sub

    Private Sub InitializeComponent()

        Me.lowFreqLabel = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnClose = New DevExpress.XtraEditors.SimpleButton()
        Me.ContentPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'ContentPanel
        '
        Me.ContentPanel.BackColor = System.Drawing.SystemColors.Control
        Me.ContentPanel.Controls.Add(Me.btnClose)
        Me.ContentPanel.Controls.Add(Me.Label1)
        Me.ContentPanel.Controls.Add(Me.Label2)
        Me.ContentPanel.Controls.Add(Me.Label8)
        Me.ContentPanel.Controls.Add(Me.Label7)
        Me.ContentPanel.Controls.Add(Me.Label4)
        Me.ContentPanel.Controls.Add(Me.Label3)
        Me.ContentPanel.Controls.Add(Me.lowFreqLabel)
        Me.ContentPanel.ForeColor = System.Drawing.Color.Black
        Me.ContentPanel.Size = New System.Drawing.Size(466, 174)
        AddHandler Me.ContentPanel.Paint, AddressOf Me.OnPanelPaint
        '
        'lowFreqLabel
        '
        Me.lowFreqLabel.AutoSize = True
        Me.lowFreqLabel.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.lowFreqLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lowFreqLabel.Location = New System.Drawing.Point(50, 18)
        Me.lowFreqLabel.Name = "lowFreqLabel"
        Me.lowFreqLabel.Size = New System.Drawing.Size(80, 15)
        Me.lowFreqLabel.TabIndex = 0
        Me.lowFreqLabel.Text = "lowFreqLabel"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(50, 62)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(96, 15)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "highFreqLabel"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(50, 84)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(125, 15)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "newDataMapLabel"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Location = New System.Drawing.Point(302, 18)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(109, 15)
        Me.Label7.TabIndex = 3
        Me.Label7.Text = "compressedMapLabel"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Location = New System.Drawing.Point(302, 40)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(113, 15)
        Me.Label8.TabIndex = 4
        Me.Label8.Text = "fragmentMapLabel"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(50, 40)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(112, 15)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "defragMapLabel"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(302, 62)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(99, 15)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "adjacentMapLabel"
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.Location = New System.Drawing.Point(292, 131)
        Me.btnClose.LookAndFeel.UseDefaultLookAndFeel = False
        Me.btnClose.Name = "b"
        Me.btnClose.Size = New System.Drawing.Size(162, 31)
        Me.btnClose.TabIndex = 8
        Me.btnClose.Text = "b"
        AddHandler Me.btnClose.Click, AddressOf Me.OnCloseButtonClick
        '
        'LegendForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(466, 174)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "LegendForm"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "LegendForm"
        Me.ContentPanel.ResumeLayout(False)
        Me.ContentPanel.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
