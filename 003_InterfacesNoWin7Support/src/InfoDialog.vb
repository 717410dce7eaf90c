' Small modal dialog that shows a status image, binds one checkbox to a boolean setting for
' showing sensors in Fahrenheit, and fills in localized texts for its close button, checkbox and
' caption.
Imports Localizator

Public Class InfoDialog
    Inherits Form

    Public Sub New()
        InitializeComponent()
        pictureBox1.Image = ImageLoader.image_from_resource_NONE_SIZE(StringDecryptor.DecodeString("graph_chart_setup\ok.png", 1))
        If Theme.Traditionals Then pictureBox1.Image = ImageLoader.image_from_resource_NONE_SIZE(StringDecryptor.DecodeString("graph_chart_setup\oktraditional.png", 5))
        ' The setting defaults to False, and ValueChartControl reads a flag under this same key
        ' and default on every paint.
        cbFahrenheit.Tweaker = New BooleanSetting(StringDecryptor.DecodeString("нужно_показывать_датчики_в_фаренгейтах_вместо_цельсия", 7), False)
        ApplyLocalization()
    End Sub
    Public Sub ApplyLocalization()
        simpleButton1.Text = SG.Tr(StringDecryptor.DecodeString("Закрыть", 7), 1011)
        cbFahrenheit.Properties.Caption = SG.Tr(StringDecryptor.DecodeString("Выводить сенсоры в Фаренгейтах", 7), 1387)
        Text = SG.Tr(StringDecryptor.DecodeString("Настройки графического индикатор", 4), 1388)
    End Sub

    Private Sub CloseButtonClick(ByVal sender As Object, ByVal e As EventArgs)
        Close()
    End Sub

End Class
