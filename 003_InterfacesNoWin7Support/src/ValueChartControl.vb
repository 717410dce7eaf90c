' Draws one thermometer-style column per rotor of a SampleSet. SetSeries stores the data and
' invalidates, and DoPaint then lays each rotor out in a fixed-width slot. Each column has two
' scales: a left one auto-ranged in steps of 500 against the rotor temperature, and a right one
' fixed at 0 to 120 for the sensor's current, M and T temperatures. A flag read on each paint
' switches the sensor readings to Fahrenheit. Clicking the chart opens InfoDialog, which holds
' that flag's checkbox.
Imports Localizator

Public Class ValueChartControl
    Inherits UserControl
    ''' <summary>
    ''' Top of the fixed right-hand scale; the sensor marker lines and the clamped
    ''' current-temperature bar are scaled against it.
    ''' </summary>
    Private Const maxTempChart As Integer = 120
    Private Const slotwidth As Integer = 100

    Private Const hDotSpace As Integer = 10

    Private rotorImage As Image
    Private imageW As Integer
    Private imageH As Integer
    Private commonInfo As SampleSet
    ''' <summary>
    ''' Upper bound of the left scale. It starts at 0, only ever grows, and persists across paints
    ''' and SetSeries calls.
    ''' </summary>
    Private maxTemp As Single

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Задание данных для вывода
    ''' </summary>
    ''' <param name="commonInfo">данные</param>
    Public Sub SetSeries(commonInfo As SampleSet)
        Me.commonInfo = commonInfo
        Invalidate()
    End Sub

#Region "paint"
    Private Sub DoPaint(sender As Object, e As PaintEventArgs)

        If DesignMode Then Exit Sub

        If rotorImage Is Nothing Then
            ' Loaded once and cached. If loading returns Nothing, a blank 40x160 bitmap is used
            ' instead, so imageW and imageH still drive the layout.
            rotorImage = If(ImageLoader.image_from_resource_NONE_SIZE(StringDecryptor.DecodeString("graph_chart\rotor.png", 6)), New Bitmap(40, 160))
            imageW = rotorImage.Width
            imageH = rotorImage.Height
        End If
        ' The image is prepared even without data, but nothing is drawn until SetSeries supplies a
        ' SampleSet.
        If commonInfo Is Nothing Then Exit Sub

        Dim defaultFont1 = New Font(FontFamily.GenericSansSerif, 7)
        Dim gr = e.Graphics
        Dim bFahrenheit = FlagStore.GetValue(Of Boolean)(StringDecryptor.DecodeString("нужно_показывать_датчики_в_фаренгейтах_вместо_цельсия", 7), False)
        For i As Integer = 0 To commonInfo.Rotors().Length - 1
            ' Each rotor gets a 100-pixel slot starting at x=30; for example, i=1 is placed at
            ' (130, 40).
            Dim p = New Point(30 + slotwidth * i, 40)
            Dim temp As Integer = commonInfo.GetTemp()
            Dim rotortemp As Single = commonInfo.Rotors()(i).GetTemp()
            If maxTemp <= rotortemp Then maxTemp = rotortemp - rotortemp Mod 500.0F + 500.0F
            gr.DrawImage(rotorImage, p)
            Dim brush = New SolidBrush(Color.Black)
            Dim graybrush = New SolidBrush(Color.Gray)
            Dim graybrush2 = New SolidBrush(Color.Gray)
            Dim boldFont = New Font(Font, FontStyle.Bold)
            gr.DrawString(SG.Tr(StringDecryptor.DecodeString("ВентильРасположение", 5), 1385) + StringDecryptor.DecodeString("_", 1) + (i + 1).ToString(), boldFont, brush, p.X, p.Y - 35)
            Dim templeft As String = rotortemp & StringDecryptor.DecodeString("°πCельсий", 2)
            If commonInfo.Rotors()(i).Sensor() IsNot Nothing Then
                Dim temprigh As String

                If bFahrenheit Then temprigh = CtoF(commonInfo.Rotors()(i).Sensor().CurrentTemperature()) & StringDecryptor.DecodeString("", 8) Else temprigh = CInt(Fix(commonInfo.Rotors()(i).Sensor().CurrentTemperature())) & StringDecryptor.DecodeString("", 1)
                templeft += StringDecryptor.DecodeString("/", 3) & temprigh
            End If
            Dim fsize As Integer = TextMeasure.GetTextWidth(defaultFont1, templeft)
            gr.DrawString(templeft, defaultFont1, brush, p.X + 20 - fsize \ 2, p.Y - 23)

            Dim dtext, dtext2 As String
            Dim wsize As Integer

            Dim hsp = imageH \ 5
            For j As Integer = 0 To 5
                ' Six left labels, spaced imageH\5 apart upward from the bottom; with maxTemp 1000
                ' they read 0, 200, … 1000.
                dtext = (j * maxTemp / 5.0F).ToString()
                If j = 0 Then dtext += SG.Tr(StringDecryptor.DecodeString("Цельсий", 2), 1386)
                wsize = TextMeasure.GetTextWidth(defaultFont1, dtext)
                gr.DrawString(dtext, defaultFont1, graybrush, p.X - wsize, imageH + p.Y - hsp * j - 5)
            Next

            Dim dline As Single
            ' The shared SampleSet temperature is drawn as a tick on every rotor, but only when it
            ' fits the current left scale.
            If temp <= maxTemp Then
                dline = p.Y + imageH - temp * imageH / maxTemp
                gr.DrawLine(New Pen(Color.Black, 1), p.X + 7, dline, p.X + imageW \ 2, dline)
            End If

            hsp = imageH \ 6
            For j As Integer = 0 To 6
                ' Right labels run 0, 20, … 120, spaced imageH\6 apart; in Fahrenheit, 120 becomes
                ' 248.
                dtext2 = ((j * maxTempChart) \ 6).ToString()
                If bFahrenheit Then dtext2 = CtoF(CInt(dtext2)).ToString
                If j = 0 Then dtext2 += If(bFahrenheit, StringDecryptor.DecodeString("Фаренгейта", 4), StringDecryptor.DecodeString("Цельсий", 7))
                gr.DrawString(dtext2, defaultFont1, graybrush2, p.X + imageW + 7, imageH + p.Y - hsp * j - 5)
            Next

            ' Rotor bar height is rotortemp/maxTemp of the image height, measured up from its
            ' bottom edge.
            dline = CInt(Fix(p.Y + imageH - rotortemp * imageH / maxTemp))
            Dim dtemp1 = p.X + imageW \ 2 + 2
            gr.DrawLine(New Pen(Color.Black, 6), dtemp1, p.Y + imageH, dtemp1, dline)

            If commonInfo.Rotors()(i).Sensor() IsNot Nothing Then
                Dim mtemperature As Single = commonInfo.Rotors()(i).Sensor().CurrentTemperature()

                ' Marker lines use the fixed 0–120 scale (maxTempChart), not maxTemp, so they line
                ' up with the right-hand labels.
                dline = p.Y + imageH - commonInfo.Rotors()(i).Sensor().MTemperature() * imageH / maxTempChart
                gr.DrawLine(New Pen(Color.Red, 1), p.X + imageW \ 2 + 5, dline, p.X + imageW - 4, dline)

                Dim maxTemperatureText As String = (If(bFahrenheit, CtoF(commonInfo.Rotors()(i).Sensor().MTemperature()), commonInfo.Rotors()(i).Sensor().MTemperature())).ToString
                gr.DrawString(maxTemperatureText, defaultFont1, New SolidBrush(Color.Red), p.X + imageW - 4, dline - 12)

                dline = p.Y + imageH - commonInfo.Rotors()(i).Sensor().TTemperature() * imageH / maxTempChart
                gr.DrawLine(New Pen(Color.Green, 1), p.X + imageW \ 2 + 5, dline, p.X + imageW - 4, dline)

                Dim targetTemperatureText As String = (If(bFahrenheit, CtoF(commonInfo.Rotors()(i).Sensor().TTemperature()), commonInfo.Rotors()(i).Sensor().TTemperature())).ToString
                gr.DrawString(targetTemperatureText, defaultFont1, New SolidBrush(Color.Green), p.X + imageW - 4, dline)

                ' Clamps the current sensor temperature to 120 so the thin red bar cannot extend
                ' above the image.
                rotortemp = If(mtemperature <= maxTempChart, mtemperature, maxTempChart)
                dline = CInt(Fix(p.Y + imageH - rotortemp * imageH / maxTempChart))
                dtemp1 = p.X + imageW \ 2 + 4
                gr.DrawLine(New Pen(Color.Red, 2), dtemp1, p.Y + imageH, dtemp1, dline)
            End If
        Next
    End Sub

    Private Shared Function CtoF(ByVal celusius As Single) As Integer
        ' Fix truncates toward zero: 37.5 °C gives 99.5, which becomes 99; 100 °C gives 212.
        Return CInt(Fix(celusius * 9.0 / 5.0 + 32.0))
    End Function
#End Region

    Private Sub ChartClick(sender As Object, e As EventArgs)
        ' Opens the settings dialog modally.
        Dim dialog = New InfoDialog
        dialog.ShowDialog()
    End Sub

End Class
