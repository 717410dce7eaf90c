<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TweakOptionsForm
    Inherits BaseForm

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
        Me.DC = New SelectTweakerControl()
        Me.SimpleButton1 = New DevExpress.XtraEditors.SimpleButton()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.SimpleButton1)
        Me.Panel1.Controls.Add(Me.DC)
        Me.Panel1.Size = New System.Drawing.Size(348, 247)
        '
        'DC
        '
        Me.DC.Location = New System.Drawing.Point(15, 30)
        Me.DC.Name = "DC"
        Me.DC.Size = New System.Drawing.Size(408, 67)
        Me.DC.TabIndex = 0
        Me.DC.SelectTweaker = Nothing
        '
        'SimpleButton1
        '
        Me.SimpleButton1.Location = New System.Drawing.Point(129, 212)
        Me.SimpleButton1.LookAndFeel.SkinName = "Office 2010 Black"
        Me.SimpleButton1.LookAndFeel.UseDefaultLookAndFeel = False
        Me.SimpleButton1.Name = "SimpleButton1"
        Me.SimpleButton1.Size = New System.Drawing.Size(75, 23)
        Me.SimpleButton1.TabIndex = 2
        Me.SimpleButton1.Text = "OK"
        AddHandler Me.SimpleButton1.Click, New System.EventHandler(AddressOf Me.SimpleButton1_Click)
        '
        'TweakOptionsForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(348, 247)
        Me.Name = "TweakOptionsForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Gtweaks "

        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)
    End Sub

    Private DC As SelectTweakerControl
    Private SimpleButton1 As DevExpress.XtraEditors.SimpleButton
End Class
