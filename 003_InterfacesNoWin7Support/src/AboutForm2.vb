' Form constructor builds its controls, then ApplyLocalizedText sets translated captions through
' SG.Tr, giving the header label and pnl_Text the same text.
Imports Localizator

Partial Public Class AboutForm2

    Public Sub New()
        InitializeComponent()
        ApplyLocalizedText()
    End Sub

    Public Sub ApplyLocalizedText()
        _headerLabel.Text = SG.Tr(SG.Tr("Оборудование", 1751), 1751)
        LinkLabelRunningProcess.Text = SG.Tr("Обновить", 1589)
        LinkLabelDisplay.Text = SG.Tr(StringDecryptor.DecodeString("", 8), 1298)
        MyBase.pnl_Text = SG.Tr(SG.Tr("Оборудование", 1751), 1751)
    End Sub 'ApplyLocalizedText

End Class
