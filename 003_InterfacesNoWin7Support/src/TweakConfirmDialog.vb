' A dialog built from a DiskDrive record. The constructor stores the record, builds the controls,
' applies the skins and fills in the description and the TweakBox setting from the record's
' fields. It then localizes the button captions.
Imports DevExpress.XtraEditors.Repository

Public Class TweakConfirmDialog
    Public Info As DiskDrive

    Public Sub New(ByVal details As DiskDrive)
        Info = details
        InitializeComponent()
        Me.OkButton.LookAndFeel.SkinName = "Office 2010 Blue"
        Me.TweakBox.Properties.LookAndFeel.SkinName = "Money Twins"
        Me.CancelButton.LookAndFeel.SkinName = "Office 2007 Blue"
        ' The VolumeLabel, FormattedSize and FreeSpace fields fill placeholders 0, 1 and 2 of the
        ' localized message 1310.
        Me.DescriptionLabel.Text = String.Format(Localizator.SG.Tr("Threat.{0} - is a {1}, identified with a {2}% probability.", 1310), details.VolumeLabel, details.FormattedSize, details.FreeSpace)
        Me.TweakBox.Tweaker = New BooleanSetting(String.Format("Show file({0}) in the explorer.", details.VolumeLabel))
        Me.TweakBox.Text = details.VolumeLabel
        Me.LocalizeTexts()
    End Sub

    Private Sub LocalizeTexts()
        Me.OkButton.Text = Localizator.SG.Tr("Fix Now", 1236)
        ' CancelButton is captioned with localized text 1307.
        Me.CancelButton.Text = Localizator.SG.Tr("Show in Explorer", 1307)
    End Sub

End Class
