Partial Class HeatGridControl
    Inherits System.Windows.Forms.UserControl

    Private components As System.ComponentModel.IContainer = Nothing

    Private refreshTimer As System.Windows.Forms.Timer

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If (disposing AndAlso Not Me.components Is Nothing) Then
            Me.components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.refreshTimer = New System.Windows.Forms.Timer(Me.components)
        Me.SuspendLayout()
        '
        'refreshTimer
        '
        AddHandler Me.refreshTimer.Tick, AddressOf Me.OnRefreshTimerTick
        '
        'CompressedMap
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Name = "CompressedMap"
        Me.Size = New System.Drawing.Size(70, 70)
        Me.ResumeLayout(False)

    End Sub

End Class
