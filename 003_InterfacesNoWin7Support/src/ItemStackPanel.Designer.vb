Partial Class ItemStackPanel
    Inherits System.Windows.Forms.UserControl

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Private Label1 As System.Windows.Forms.Label
    Private Label2 As System.Windows.Forms.Label

    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.Font = New Global.System.Drawing.Font("Verdana", 8.25!, Global.System.Drawing.FontStyle.Regular, Global.System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label1.ForeColor = Global.System.Drawing.Color.Black
        Me.Label1.Location = New Global.System.Drawing.Point(-1, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New Global.System.Drawing.Size(352, 17)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Section"
        Me.Label1.TextAlign = Global.System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.Location = New Global.System.Drawing.Point(316, 217)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New Global.System.Drawing.Size(35, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = Localizator.SG.Tr(StringDecryptor.DecodeString("Jo", 6), 1190)
        Me.Label2.Visible = False
        '
        'ItemStackPanel
        '
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.DoubleBuffered = True
        Me.Name = "ItemStackPanel"
        Me.Size = New Global.System.Drawing.Size(351, 230)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
