Imports Localizator

Partial Public Class AboutForm2
    Inherits CollapsiblePanel

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub 'Dispose

    Private components As System.ComponentModel.IContainer

    Private Sub InitializeComponent()
        Me.LinkLabelRunningProcess = New System.Windows.Forms.LinkLabel()
        Me.LinkLabelDisplay = New System.Windows.Forms.LinkLabel()
        Me.LinkLabelMunu = New System.Windows.Forms.LinkLabel()
        Me.ListBox1 = New System.Windows.Forms.ListBox()
        Me.SuspendLayout()
        '
        '_headerLabel
        '
        Me._headerLabel.Location = New System.Drawing.Point(0, 0)
        Me._headerLabel.Size = New System.Drawing.Size(528, 18)
        Me._headerLabel.Text = SG.Tr(SG.Tr("Оборудование", 1751), 1751)
        '
        'LinkLabelRunningProcess
        '
        Me.LinkLabelRunningProcess.AutoSize = True
        Me.LinkLabelRunningProcess.Location = New System.Drawing.Point(18, 33)
        Me.LinkLabelRunningProcess.Name = "LinkLabelRunningProcess"
        Me.LinkLabelRunningProcess.Size = New System.Drawing.Size(41, 13)
        Me.LinkLabelRunningProcess.TabIndex = 6
        Me.LinkLabelRunningProcess.TabStop = True
        Me.LinkLabelRunningProcess.Text = SG.Tr("Обновить", 1589)
        '
        'LinkLabelDisplay
        '
        Me.LinkLabelDisplay.AutoSize = True
        Me.LinkLabelDisplay.Location = New System.Drawing.Point(107, 33)
        Me.LinkLabelDisplay.Name = "LinkLabelDisplay"
        Me.LinkLabelDisplay.Size = New System.Drawing.Size(43, 13)
        Me.LinkLabelDisplay.TabIndex = 7
        Me.LinkLabelDisplay.TabStop = True
        Me.LinkLabelDisplay.Text = SG.Tr(StringDecryptor.DecodeString("", 2), 1298)
        '
        'LinkLabelMunu
        '
        Me.LinkLabelMunu.AutoSize = True
        Me.LinkLabelMunu.Location = New System.Drawing.Point(396, 33)
        Me.LinkLabelMunu.Name = "LinkLabelMunu"
        Me.LinkLabelMunu.Size = New System.Drawing.Size(55, 13)
        Me.LinkLabelMunu.TabIndex = 8
        Me.LinkLabelMunu.TabStop = True
        Me.LinkLabelMunu.Text = StringDecryptor.DecodeString("", 0)
        '
        'ListBox1
        '
        Me.ListBox1.BackColor = System.Drawing.Color.FromArgb(CType(CType(48, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(84, Byte), Integer))
        Me.ListBox1.FormattingEnabled = True
        Me.ListBox1.Items.AddRange(New Object(15) {StringDecryptor.DecodeString("", 7), StringDecryptor.DecodeString("", 8), StringDecryptor.DecodeString("", 2), StringDecryptor.DecodeString("", 8), StringDecryptor.DecodeString("", 4), StringDecryptor.DecodeString("", 7), StringDecryptor.DecodeString("", 1), StringDecryptor.DecodeString("", 7), StringDecryptor.DecodeString("", 7), StringDecryptor.DecodeString("", 6), StringDecryptor.DecodeString("", 8), StringDecryptor.DecodeString("", 6), StringDecryptor.DecodeString("", 8), StringDecryptor.DecodeString("", 1), StringDecryptor.DecodeString("", 1), StringDecryptor.DecodeString("", 5)})
        Me.ListBox1.Location = New System.Drawing.Point(151, 177)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(120, 95)
        Me.ListBox1.TabIndex = 9
        '
        'AboutForm2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        MyBase.pnl_Text = SG.Tr(SG.Tr(StringDecryptor.DecodeString("", 8), 1751), 1751)
        Me.Controls.Add(Me.ListBox1)
        Me.Controls.Add(Me.LinkLabelRunningProcess)
        Me.Controls.Add(Me.LinkLabelMunu)
        Me.Controls.Add(Me.LinkLabelDisplay)
        Me.Name = "RpcDevicesForm"
        Me.Size = New System.Drawing.Size(526, 397)
        Me.Controls.SetChildIndex(Me.LinkLabelDisplay, 0)
        Me.Controls.SetChildIndex(Me.LinkLabelMunu, 0)
        Me.Controls.SetChildIndex(Me.LinkLabelRunningProcess, 0)
        Me.Controls.SetChildIndex(Me.ListBox1, 0)
        Me.Controls.SetChildIndex(Me._headerLabel, 0)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub 'InitializeComponent

    Private LinkLabelRunningProcess As System.Windows.Forms.LinkLabel
    Private LinkLabelDisplay As System.Windows.Forms.LinkLabel
    Private LinkLabelMunu As System.Windows.Forms.LinkLabel
    Private ListBox1 As System.Windows.Forms.ListBox

End Class
