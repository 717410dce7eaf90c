Partial Class MessageBar
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents CloseButton As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents ActionButton As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents TitleGroup As DevExpress.XtraEditors.GroupControl
    Friend WithEvents MessageLabel As System.Windows.Forms.Label

    Private Sub InitializeComponent()
        Me.CloseButton = New DevExpress.XtraEditors.SimpleButton()
        Me.ActionButton = New DevExpress.XtraEditors.SimpleButton()
        Me.TitleGroup = New DevExpress.XtraEditors.GroupControl()
        Me.MessageLabel = New System.Windows.Forms.Label()
        CType(Me.TitleGroup, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TitleGroup.SuspendLayout()
        Me.SuspendLayout()
        '
        'CloseButton
        '
        Me.CloseButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CloseButton.Location = New System.Drawing.Point(632, 3)
        Me.CloseButton.LookAndFeel.SkinName = "Caramel"
        Me.CloseButton.LookAndFeel.UseDefaultLookAndFeel = False
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.Size = New System.Drawing.Size(15, 15)
        Me.CloseButton.TabIndex = 0
        Me.CloseButton.ToolTip = "simpleButton"
        '
        'ActionButton
        '
        Me.ActionButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ActionButton.Location = New System.Drawing.Point(502, 35)
        Me.ActionButton.LookAndFeel.SkinName = "IMaginary"
        Me.ActionButton.LookAndFeel.UseDefaultLookAndFeel = False
        Me.ActionButton.Name = "ActionButton"
        Me.ActionButton.Size = New System.Drawing.Size(145, 25)
        Me.ActionButton.TabIndex = 1
        Me.ActionButton.Text = "simpleButton"
        '
        'TitleGroup
        '
        Me.TitleGroup.Appearance.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TitleGroup.Appearance.Options.UseForeColor = True
        Me.TitleGroup.AppearanceCaption.Font = New Global.System.Drawing.Font("Verdana", 8.25!, Global.System.Drawing.FontStyle.Regular, Global.System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TitleGroup.AppearanceCaption.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TitleGroup.AppearanceCaption.Options.UseFont = True
        Me.TitleGroup.AppearanceCaption.Options.UseForeColor = True
        Me.TitleGroup.Controls.Add(Me.ActionButton)
        Me.TitleGroup.Controls.Add(Me.MessageLabel)
        Me.TitleGroup.Controls.Add(Me.CloseButton)
        Me.TitleGroup.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TitleGroup.Location = New System.Drawing.Point(0, 0)
        Me.TitleGroup.LookAndFeel.SkinName = "Caramel"
        Me.TitleGroup.LookAndFeel.UseDefaultLookAndFeel = False
        Me.TitleGroup.Name = "TitleGroup"
        Me.TitleGroup.Size = New System.Drawing.Size(652, 65)
        Me.TitleGroup.TabIndex = 4
        Me.TitleGroup.Text = "Panel"
        '
        'MessageLabel
        '
        Me.MessageLabel.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MessageLabel.Location = New System.Drawing.Point(3, 24)
        Me.MessageLabel.Name = "MessageLabel"
        Me.MessageLabel.Size = New System.Drawing.Size(493, 39)
        Me.MessageLabel.TabIndex = 2
        Me.MessageLabel.Text = "Label" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Label" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'MessageBar
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer))
        Me.Controls.Add(Me.TitleGroup)
        Me.ForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.Name = "MessageBar"
        Me.Size = New System.Drawing.Size(652, 65)
        CType(Me.TitleGroup, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TitleGroup.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
