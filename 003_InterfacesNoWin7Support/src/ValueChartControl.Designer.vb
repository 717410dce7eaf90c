Partial Class ValueChartControl

    Private components As System.ComponentModel.IContainer

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private Sub InitializeComponent()
        Me.SuspendLayout()
        '
        'ValueChartControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.Cursor = System.Windows.Forms.Cursors.Hand
        Me.DoubleBuffered = True
        Me.Name = StringDecryptor.DecodeString("", 7)
        Me.Size = New System.Drawing.Size(410, 248)
        AddHandler Me.Paint, AddressOf Me.DoPaint
        AddHandler Me.Click, AddressOf Me.ChartClick
        Me.ResumeLayout(False)
    End Sub

End Class
