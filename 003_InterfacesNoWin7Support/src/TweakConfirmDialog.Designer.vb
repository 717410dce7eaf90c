Imports DevExpress.Utils
Imports DevExpress.Skins
Imports DevExpress.LookAndFeel
Imports DevExpress.XtraEditors

Partial Public Class TweakConfirmDialog
    Inherits UserControl

    ''' <summary> 
    ''' Required designer variable.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    Private DescriptionLabel As System.Windows.Forms.Label
    Public TweakBox As BooleanTweakCheckBox
    Public HintLabel As System.Windows.Forms.Label
    Public OkButton As DevExpress.XtraEditors.SimpleButton
    Public CancelButton As DevExpress.XtraEditors.SimpleButton
    Public FooterLabel As System.Windows.Forms.Label

    ''' <summary> 
    ''' Clean up any resources being used.
    ''' </summary>
    ''' <param name="disposing">true if managed resources should be disposed; otherwise, false.</param>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    ''' <summary>  
    ''' Required method for Designer support - do not modify 
    ''' the contents of this method with the code editor.
    ''' </summary>
    Private Sub InitializeComponent()
        Me.DescriptionLabel = New System.Windows.Forms.Label()
        Me.HintLabel = New System.Windows.Forms.Label()
        Me.OkButton = New DevExpress.XtraEditors.SimpleButton()
        Me.CancelButton = New DevExpress.XtraEditors.SimpleButton()
        Me.TweakBox = New BooleanTweakCheckBox()
        Me.FooterLabel = New System.Windows.Forms.Label()
        CType(Me.TweakBox.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DescriptionLabel
        '
        Me.DescriptionLabel.AutoSize = True
        Me.DescriptionLabel.ForeColor = System.Drawing.Color.Navy
        Me.DescriptionLabel.Location = New System.Drawing.Point(8, 25)
        Me.DescriptionLabel.Name = "infoThreat"
        Me.DescriptionLabel.Size = New System.Drawing.Size(328, 13)
        Me.DescriptionLabel.TabIndex = 1
        Me.DescriptionLabel.Text = "Application provided file attachments to web site with malicious JavaScript. Thes" & _
            "e files are known as malware and typically are malicious files."
        '
        'HintLabel
        '
        Me.HintLabel.AutoEllipsis = True
        Me.HintLabel.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.HintLabel.Location = New System.Drawing.Point(0, 45)
        Me.HintLabel.Name = "lblPath"
        Me.HintLabel.Size = New System.Drawing.Size(145, 13)
        Me.HintLabel.TabIndex = 5
        Me.HintLabel.Text = "path"
        Me.HintLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'OkButton
        '
        Me.OkButton.Appearance.ForeColor = System.Drawing.Color.Navy
        Me.OkButton.Appearance.Options.UseForeColor = True
        Me.OkButton.Enabled = False
        Me.OkButton.Location = New System.Drawing.Point(558, 23)
        Me.OkButton.LookAndFeel.SkinName = "Office 2010 Blue"
        Me.OkButton.LookAndFeel.UseDefaultLookAndFeel = False
        Me.OkButton.Name = "FixButton"
        Me.OkButton.Size = New System.Drawing.Size(75, 19)
        Me.OkButton.TabIndex = 9
        Me.OkButton.Text = Localizator.SG.Tr("Fix Now", 1236)
        '
        'CancelButton
        '
        Me.CancelButton.Appearance.ForeColor = System.Drawing.Color.Navy
        Me.CancelButton.Appearance.Options.UseForeColor = True
        Me.CancelButton.Enabled = False
        Me.CancelButton.Location = New System.Drawing.Point(439, 23)
        Me.CancelButton.LookAndFeel.SkinName = "Office 2007 Blue"
        Me.CancelButton.LookAndFeel.UseDefaultLookAndFeel = False
        Me.CancelButton.Name = "ShowMe"
        Me.CancelButton.Size = New System.Drawing.Size(99, 19)
        Me.CancelButton.TabIndex = 10
        Me.CancelButton.Text = Localizator.SG.Tr("Show in Explorer", 1307)
        '
        'TweakBox
        '
        Me.TweakBox.RunInBackground = False
        Me.TweakBox.Location = New System.Drawing.Point(0, 0)
        Me.TweakBox.Name = "fileName"
        Me.TweakBox.Properties.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.TweakBox.Properties.Appearance.ForeColor = System.Drawing.Color.Navy
        Me.TweakBox.Properties.Appearance.Options.UseBackColor = True
        Me.TweakBox.Properties.Appearance.Options.UseForeColor = True
        Me.TweakBox.Properties.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.Default
        Me.TweakBox.Properties.Caption = Localizator.SG.Tr("Movs123.infection", 1311)
        Me.TweakBox.Properties.LookAndFeel.SkinName = "Money Twins"
        Me.TweakBox.Properties.LookAndFeel.UseDefaultLookAndFeel = False
        Me.TweakBox.Size = New System.Drawing.Size(48, 18)
        Me.TweakBox.TabIndex = 7
        Me.TweakBox.Tweaker = Nothing
        Me.TweakBox.IsPersistent = True
        '
        'FooterLabel
        '
        Me.FooterLabel.AutoEllipsis = True
        Me.FooterLabel.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.FooterLabel.Location = New System.Drawing.Point(-3, 90)
        Me.FooterLabel.Name = "lblLocationMark"
        Me.FooterLabel.Size = New System.Drawing.Size(145, 13)
        Me.FooterLabel.TabIndex = 12
        Me.FooterLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TweakConfirmDialog
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.FooterLabel)
        Me.Controls.Add(Me.CancelButton)
        Me.Controls.Add(Me.OkButton)
        Me.Controls.Add(Me.TweakBox)
        Me.Controls.Add(Me.HintLabel)
        Me.Controls.Add(Me.DescriptionLabel)
        Me.Name = "infectedFileControl"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Size = New System.Drawing.Size(661, 113)
        CType(Me.TweakBox.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
