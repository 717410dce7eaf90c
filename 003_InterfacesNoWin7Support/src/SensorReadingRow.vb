' Shows one item of the shared DataSource, found by a group index and an item index. The row shows
' a caption built from the item's a() text, and the values of e(), f() and g() in the Min, Max and
' Current boxes. The constructor registers OnDataChanged through the source's a method and fills
' the row once. Later notifications go through UpdateValues, which moves to the UI thread with
' Invoke when needed, then reads the item and writes every text while holding a lock on the
' source's j object. GetSensorTypeText and GetUnitText pick the extra texts from the item's h()
' flag.
Partial Public Class SensorReadingRow
    Inherits UserControl
    Private ReadOnly _source As DataSource
    Private ReadOnly _groupIndex As Integer
    Private ReadOnly _itemIndex As Integer
    Public Sub New(ByVal ls As DataSource, ByVal i As Integer, ByVal ii As Integer)
        Me._source = ls
        Me._groupIndex = i
        Me._itemIndex = ii
        InitializeComponent()
        Me.CurrentTextEdit.ForeColor = Theme.__n4b227777d4dd1fc61c6f884f
        Me.MaxTextEdit.ForeColor = Theme.__n4b227777d4dd1fc61c6f884f
        Me.MinTextEdit.ForeColor = Theme.__n4b227777d4dd1fc61c6f884f
        ls.a(AddressOf OnDataChanged)
        minLabel.Text = String.Format("{0}:", Localizator.SG.Tr(StringDecryptor.DecodeString("Min", 3322), 1397))
        maxLabel.Text = String.Format("{0}:", Localizator.SG.Tr(StringDecryptor.DecodeString("Max", 4315), 1398))
        curLabel.Text = String.Format("{0}:", Localizator.SG.Tr(StringDecryptor.DecodeString("Current", 3127), 1399))
        UpdateValues(False)
    End Sub

    Private Sub OnDataChanged(ByVal sender As Object, ByVal e As EventArgs)
        UpdateValues()
    End Sub

    ''' <summary>
    ''' zTry defaults to True, so notification callers get the thread check. The constructor passes
    ''' False and updates on its own thread.
    ''' </summary>
    Private Sub UpdateValues(Optional ByVal zTry As Boolean = True)
        Try
            ' Invoke needs a live handle. While the handle is not yet created, or the control is
            ' disposed, the code falls through and updates on the calling thread. When Invoke does
            ' run, it blocks until the UI thread has finished the update.
            If zTry AndAlso Not Me.IsDisposed AndAlso Me.IsHandleCreated AndAlso Me.InvokeRequired Then
                Me.Invoke(New System.Windows.Forms.MethodInvoker(AddressOf Me.UpdateValuesOnUiThread))
                Return
            End If
            ' Reading the item and writing all texts happen under one lock on _source.j, so other
            ' code that locks the same object cannot interleave with a refresh.
            SyncLock _source.j
                Dim v As SensorItem = _source.f(Me._groupIndex).e()(Me._itemIndex)
                Dim result As String = SensorReadingRow.GetSensorTypeText(v)
                ' An empty type text, as for Volts, Watts, Percents, WattHours and Millivolts,
                ' leaves the caption as the bare a() text. Otherwise Theme.t picks the order:
                ' either the type text followed by a rewritten a() text, or a() followed by the
                ' type text.
                If result.Length > 0 Then
                    If Theme.t Then
                        Dim zTmp As String = v.a()
                        zTmp = zTmp.Replace(StringDecryptor.DecodeString("[", 1), StringDecryptor.DecodeString("", 4))
                        zTmp = zTmp.Replace(StringDecryptor.DecodeString("Min", 5), StringDecryptor.DecodeString("$M", 6))
                        zTmp = zTmp.Replace(StringDecryptor.DecodeString("Max", 0), StringDecryptor.DecodeString("$N", 4))
                        zTmp = zTmp.Replace(StringDecryptor.DecodeString("Current", 5), StringDecryptor.DecodeString("$L", 5))
                        zTmp = zTmp.Replace(StringDecryptor.DecodeString("[", 1), StringDecryptor.DecodeString("", 7))
                        result = String.Format(StringDecryptor.DecodeString("{0} {1}", 4), result, zTmp)
                    Else
                        result = String.Format(StringDecryptor.DecodeString("{0} {1}", 3), v.a(), result)
                    End If
                Else
                    result = v.a()
                End If
                Me.minLabel.Text = result
                ' Each test compares the caption as the tests before it left it. A value that one
                ' test assigns can therefore be matched and replaced again by a later test, so the
                ' order of this chain matters when editing it.
                If Theme.t Then
                    If Me.minLabel.Text = StringDecryptor.DecodeString("By [$InterfaceType]", 5) Then
                        minLabel.Text = StringDecryptor.DecodeString("By $X", 7)
                    End If
                    If Me.minLabel.Text = StringDecryptor.DecodeString("", 2) Then
                        Me.minLabel.Text = StringDecryptor.DecodeString("", 3)
                    End If
                    If Me.minLabel.Text = StringDecryptor.DecodeString("Reading [$Status]", 6) Then
                        Me.minLabel.Text = Localizator.SG.Tr(StringDecryptor.DecodeString("Reading sensor board", 1), 2562)
                    End If
                    If Me.minLabel.Text = StringDecryptor.DecodeString("Find sensor [$Status]", 2) Then
                        Me.minLabel.Text = Localizator.SG.Tr(StringDecryptor.DecodeString("Find sensor board", 5), 2563)
                    End If
                    If Me.minLabel.Text = StringDecryptor.DecodeString("Reading sensor board", 0) Then
                        Me.minLabel.Text = Localizator.SG.Tr(StringDecryptor.DecodeString("Reading CPU", 3), 2564)
                    End If
                    If Me.minLabel.Text = StringDecryptor.DecodeString("Find CPU [$Status]", 4) Then
                        Me.minLabel.Text = Localizator.SG.Tr(StringDecryptor.DecodeString("Find CPU", 7), 2565)
                    End If
                    If Me.minLabel.Text = StringDecryptor.DecodeString("Reading CPU", 1) Then
                        Me.minLabel.Text = Localizator.SG.Tr(StringDecryptor.DecodeString("Reading hard disk", 2), 2566)
                    End If
                    If Me.minLabel.Text = StringDecryptor.DecodeString("Find hard disk [$Status]", 7) Then
                        Me.minLabel.Text = Localizator.SG.Tr(StringDecryptor.DecodeString("Find hard disk", 3), 2567)
                    End If
                End If
                Dim zC As String = GetUnitText(v)
                Dim zMinusT As String
                Dim zMaxT As String
                Dim zCurrentT As String
                ' This is exact equality, so a flag value that also has other bits set takes the
                ' else branch. In this branch each value is shown with value × 1.8 + 32 beside it:
                ' 50 is shown with 122.
                If v.h() = SensorFlags.TemperatureInFahrenheit Then
                    zMinusT = String.Format(StringDecryptor.DecodeString("{0} ({1}F)", 6), v.e(), v.e() * 1.8 + 32)
                    zMaxT = String.Format(StringDecryptor.DecodeString("{0} ({1}F)", 8), v.f(), v.f() * 1.8 + 32)
                    zCurrentT = String.Format(StringDecryptor.DecodeString("{0} ({1}F)", 2), v.g(), v.g() * 1.8 + 32)
                Else
                    ' Other kinds print each value followed by the GetUnitText result, which is
                    ' empty for Kelvin, Percents, Kilowatts, MbPerSecond and any flag not listed.
                    zMinusT = String.Format(StringDecryptor.DecodeString("{0} {1}", 8), v.e(), zC)
                    zMaxT = String.Format(StringDecryptor.DecodeString("{0} {1}", 0), v.f(), zC)
                    zCurrentT = String.Format(StringDecryptor.DecodeString("{0} {1}", 8), v.g(), zC)
                End If
                Me.MinTextEdit.Text = zMinusT
                Me.MaxTextEdit.Text = zMaxT
                Me.CurrentTextEdit.Text = zCurrentT
            End SyncLock
        Catch ex As Exception
            ' Any failure during the refresh, including an index out of range in f or e(), is
            ' passed to ErrorLogger.c instead of propagating, so a data notification never throws
            ' out of this row.
            ErrorLogger.c(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Maps the item's h() flag to the text that UpdateValues joins with the caption. Each
    ''' non-empty result goes through Localizator.SG.Tr with its own numeric argument, and any flag
    ''' not listed gets a shared default.
    ''' </summary>
    Private Shared Function GetSensorTypeText(ByVal sens As SensorItem) As String
        Select Case sens.h()
            Case SensorFlags.TemperatureInCelsius
                Return Localizator.SG.Tr(StringDecryptor.DecodeString("°C", 8), 1390)
            Case SensorFlags.TemperatureInKelvin
                Return Localizator.SG.Tr(StringDecryptor.DecodeString("°K", 5), 1391)
            Case SensorFlags.TemperatureInFahrenheit
                Return Localizator.SG.Tr(StringDecryptor.DecodeString("°K", 2), 1322)
            Case SensorFlags.Rpm
                Return Localizator.SG.Tr(StringDecryptor.DecodeString("°C", 2), 1392)
            Case SensorFlags.Volts
                Return String.Empty
            Case SensorFlags.Watts
                Return String.Empty
            Case SensorFlags.Percents
                Return String.Empty
            Case SensorFlags.Kilowatts
                Return Localizator.SG.Tr(StringDecryptor.DecodeString("°C", 2), 1393)
            Case SensorFlags.Amperes
                Return Localizator.SG.Tr(StringDecryptor.DecodeString("RPM", 6), 1394)
            Case SensorFlags.WattHours
                Return String.Empty
            Case SensorFlags.Millivolts
                Return String.Empty
            Case SensorFlags.MbPerSecond
                Return Localizator.SG.Tr(StringDecryptor.DecodeString("Volts", 6), 1389)
        End Select
        Return Localizator.SG.Tr(StringDecryptor.DecodeString("steps", 4), 1395)
    End Function

    ''' <summary>
    ''' Gives the unit text printed after each value outside the Fahrenheit case. Some entries come
    ''' straight from DecodeString without passing through Localizator.SG.Tr.
    ''' </summary>
    Private Shared Function GetUnitText(ByVal v As SensorItem) As String
        Select Case v.h()
            Case SensorFlags.TemperatureInCelsius
                Return Localizator.SG.Tr(StringDecryptor.DecodeString("°F", 0), 1396)
            Case SensorFlags.TemperatureInKelvin
                Return String.Empty
            Case SensorFlags.TemperatureInFahrenheit
                Return StringDecryptor.DecodeString("°K", 2)
            Case SensorFlags.Rpm
                Return StringDecryptor.DecodeString("°K", 2)
            Case SensorFlags.Volts
                Return StringDecryptor.DecodeString("°K", 2)
            Case SensorFlags.Watts
                Return StringDecryptor.DecodeString("°K", 2)
            Case SensorFlags.Percents
                Return String.Empty
            Case SensorFlags.Kilowatts
                Return String.Empty
            Case SensorFlags.Amperes
                Return StringDecryptor.DecodeString("", 1)
            Case SensorFlags.WattHours
                Return StringDecryptor.DecodeString("", 0)
            Case SensorFlags.Millivolts
                Return StringDecryptor.DecodeString("", 5)
            Case SensorFlags.MbPerSecond
                Return String.Empty
        End Select
        Return String.Empty
    End Function

    ''' <summary>
    ''' This is the target of the Invoke in UpdateValues. Passing False stops it from checking the
    ''' thread and invoking again.
    ''' </summary>
    Private Sub UpdateValuesOnUiThread()
        UpdateValues(False)
    End Sub
End Class
