' Shows the SMART attributes and identity details of one drive in a collapsible panel, reading
' everything from a shared SmartReader for a fixed device index. The constructor fills every label
' and text box with localized placeholders, then loads the data once, then adds a refresh command
' that reloads it. Loading builds a DataTable for the grid, selects the first row and writes that
' row's name and value into a characteristics label. It then copies drive properties into text
' boxes and health figures into gauges. A static table of attribute IDs gives each attribute a
' title for its last grid column.
Imports System.Globalization

Imports SystemInformer.Resources.Controls
Imports Localizator

Imports HDDObserver.Implementation

Public Class SmartAttributesPanel
	Inherits CollapsiblePanel

#Region "Private fields"

	''' <summary>
	''' Reader for drive data; Refresh, GetAttributes and ReadHealthStatus are all called with
	''' _deviceIndex.
	''' </summary>
	Private ReadOnly _smartReader As SmartReader

	Private ReadOnly _deviceIndex As Integer

#End Region

    ''' <summary>
    ''' Attribute IDs whose position in the array selects the matching entry in DetailsNames; the
    ''' first match wins for a repeated ID.
    ''' </summary>
    Private Shared ReadOnly DetailedTable As Integer()
    Private Shared ReadOnly DetailsNames As String()

    Shared Sub New()
        DetailedTable = New Integer() _
    { _
        1, 2, 3, 4, 5, 6, 7, 8, 9, 10, 11, 12, 13, _
        190, 190, 191, 192, 193, 194, 195, 196, 197, _
        198, 199, 200, 201, 202, 203, 204, 205, 206, 207, _
        208, 209, 220, 221, 222, 223, 224, 225, 226, 227, _
        228, 230, 231, 240, 250 _
    }

        ' One title per line-feed-separated entry, so entry n is the title for DetailedTable(n).
        DetailsNames = StringDecryptor.DecodeString("DV6b3LPact/52ODJ1c3syeGHwtio3sjozb6HueTEyo6+17/Erri62bi1u5Gov43x8fG6gcq5xoLX2NCS0/C11tm/xo+4+b2btKz7orK88srF1r/v9bC7ocmwueXG7sG1vfa2pNa+tY20r/HXqq+s3oyA07+ftq7z+8Os+bq9rMT2hLrkvd+J39Wq", 0).Split(New Char() {ControlChars.Lf})
    End Sub

	Public Sub New(smartReader As SmartReader, deviceIndex As Integer)
		Me._smartReader = smartReader
		Me._deviceIndex = deviceIndex

		' The fields are assigned before the controls exist, and LoadLocalization puts
		' placeholders in before LoadGenaralInformation overwrites the ones it can fill.
		Me.InitializeComponent()

		Me.LoadLocalization()

		If Theme.UseLight Then
			CharacteristicsLabel.Visible = False
		End If

		' False skips the reader refresh on the first load.
		Me.LoadGenaralInformation(False)
		Me.AddActions()
	End Sub

	Private Sub LoadGenaralInformation(isResetInfo As Boolean)
		' Only the refresh command passes True, so the device is re-read before the grid is
		' rebuilt.
		If isResetInfo Then
			Me._smartReader.Refresh(Me._deviceIndex)
		End If

		' Rows are added by position, so row values land in column order: the ID, then the name in
		' the StringResources.Empty column, then the current value in the StringResources.Id
		' column, and so on. Reordering columns or row arguments moves data, and
		' ShowDetailedInfoForPropertySelectedRow reads the Empty and Id columns by name.
		Dim dt = New DataTable(SG.Tr(StringResources.AdditionInfo, 1223))
		dt.Columns.Add(SG.Tr(StringResources.AdditionInfo, 1319), GetType(Integer))
		dt.Columns.Add(StringResources.Empty, GetType(String))
		dt.Columns.Add(StringResources.Id, GetType(Integer))
		dt.Columns.Add(StringResources.Current, GetType(Integer))
		dt.Columns.Add(StringResources.Fetch, GetType(Integer))
		dt.Columns.Add(SG.Tr(StringResources.AdditionInfo, 1320), GetType(Integer))
		dt.Columns.Add(StringResources.RawValues, GetType(String))

		Dim attributes = Me._smartReader.GetAttributes(Me._deviceIndex)
        For Each attribute As DetailedSmartInfo In attributes
            ' GetDetailedTitleNew returns Nothing for IDs it does not know, which leaves that cell
            ' without a value.
            dt.Rows.Add(attribute.ID, attribute.Name, attribute.[Value], attribute.MaxValue,
                attribute.WorstValue, attribute.Threshold, GetDetailedTitleNew(attribute.ID))
        Next

		Me.SmartGrid.DataSource = dt
		' Selecting the first row lets the label below describe an attribute right away.
		Me.SmartGridView1.SelectRow(0)

		Me.ShowDetailedInfoForPropertySelectedRow()

        lbHDDName.Text = Me._smartReader.HddName

        Try
            ' Keeps the text before the first space, for example "ABC DEF" gives "ABC". With no
            ' space, IndexOf returns -1 and Substring throws; the error is logged and the box
            ' keeps its earlier text.
            HDDNameTextBox.Text = Me._smartReader.HddName.Substring(0, Me._smartReader.HddName.IndexOf(" "c))
        Catch ex As Exception
            ErrorLogger.Log(ex)
        End Try

        ModelTextBox.Text = Me._smartReader.Model
        VolumeTextBox.Text = Me._smartReader.Capacity
        VersionOfFirmwareTextBox.Text = Me._smartReader.Firmware
        SerialNumberTextBox.Text = Me._smartReader.SerialNumber
        TransferModeTextBox.Text = Me._smartReader.TransferMode
        LettersHardDrivesTextBox.Text = Me._smartReader.DriveLettersStr
        ATAATAPIVersionTextBox.Text = Me._smartReader.AtaAtapiVersion
        ' Records when the data was read, formatted with the invariant culture.
        ReadDetailsDriveTimeTextBox.Text = DateTime.Now.ToString(CultureInfo.InvariantCulture)

        ' When unsupported, the box keeps the placeholder on first load, or its earlier value
        ' after a refresh.
        If Me._smartReader.IsBufferSizeSupported Then
            BufferSizeTextBox.Text = Me._smartReader.BufferSize
        End If

		WorkTimeTextBox.Text = Me._smartReader.WorkTimeReadable
		PossibilitiesTextBox.Text = Me._smartReader.Features

        ' read _device health status
        Me._smartReader.ReadHealthStatus(Me._deviceIndex)

        ' set data to needle and linear analog
        Me.PerformanceScale.Value = Me._smartReader.Performance
        ' Fix truncates toward zero, so 87.9 is shown as "87%".
        lbPerfNum.Text = CInt(Fix(Me._smartReader.Performance)).ToString() & "%"

        Me.ReliabilityScale.Value = Me._smartReader.Reliability
        lbReliability.Text = CInt(Fix(Me._smartReader.Reliability)).ToString() & "%"

        Me.TemperatureScaleUp.Value = CSng(Me._smartReader.Temperature)
        ' VB's / is floating-point division, so 41 °C shows as 105.8 °F.
        lbTempC2.Text = String.Format("{0}°C, {1}°F", Me._smartReader.Temperature, Me._smartReader.Temperature * 9 / 5 + 32)
    End Sub

    Private Sub AddActions()
        ' The refresh action reloads the whole panel with a device refresh.
        Dim refreshItem As CommandItem = New CommandItem("", StringResources.Refresh, Sub() Me.LoadGenaralInformation(True), Function() False) With {.Icon = CType(ImageLoader.GetImage("RefreshImage"), Image)}
        Dim items As CommandItem() = New CommandItem(2) {}
        items(0) = refreshItem
        Me.Commands = items
    End Sub

    Private Sub LoadLocalization()
        Me.lbTempF.Text = SG.Tr(StringResources.DeviceDetailsFirstPage, 1322)
        Me.lbTempC.Text = SG.Tr(StringResources.CommonGeneral, 1323)
        Me.lbTemp.Text = SG.Tr(StringResources.Empty, 1101)
        Me.lbHDDName.Text = SG.Tr(StringResources.Empty, 1324)
        Me.HDDNameLabel.Text = SG.Tr(StringResources.Empty, 1326)
        Me.ModelLabel.Text = SG.Tr(StringResources.Empty, 1327)
        Me.VolumeLabel.Text = SG.Tr(StringResources.Empty, 1328)
        Me.VersionOfFirmwareLabel.Text = SG.Tr(StringResources.Empty, 1329)
        Me.SerialNumberLabel.Text = SG.Tr(StringResources.Empty, 1330)
        Me.TransferModeLabel.Text = SG.Tr(StringResources.Empty, 1331)
        Me.LettersHardDrivesLabel.Text = SG.Tr(StringResources.Empty, 1332)
        Me.ATAATAPIVersionLabel.Text = SG.Tr(StringResources.Empty, 1333)
        Me.ReadDetailsDriveTimeLabel.Text = SG.Tr(StringResources.Empty, 1334)
        Me.BufferSizeLabel.Text = SG.Tr(StringResources.Empty, 1335)
        Me.WorkTimeLabel.Text = SG.Tr(StringResources.Empty, 1336)
        Me.PossibilitiesLabel.Text = SG.Tr(StringResources.Empty, 1337)
        Me.GID.Caption = SG.Tr(StringResources.AdditionInfo, 1319)
        Me.GID.FieldName = SG.Tr(StringResources.Empty, 1319)
        Me.GID.Name = SG.Tr(StringResources.AdditionInfo, 1319)
        Me.GName.Caption = SG.Tr(StringResources.Common, 1251)
        Me.GCurrent.Caption = SG.Tr(StringResources.Empty, 1338)
        Me.GFetch.Caption = SG.Tr(StringResources.Common, 2577)
        Me.GThreshold.Caption = SG.Tr(StringResources.Empty, 1339)
        Me.GWorst.Caption = SG.Tr(StringResources.AdditionInfo, 1320)
        Me.GWorst.FieldName = SG.Tr(StringResources.Empty, 1320)
        Me.GWorst.Name = SG.Tr(StringResources.AdditionInfo, 1320)
        Me.GRAW.Caption = SG.Tr(StringResources.AdditionInfo, 1223)
        Me.CharacteristicsLabel.Text = SG.Tr(StringResources.Empty, 1340)
        Me.lbHealthStatus.Text = SG.Tr(StringResources.Empty, 1341)

        ' Text boxes start as "unknown", so any field the load cannot fill still shows it.
        Dim unknownText As String = SG.Tr(StringResources.CommonGeneral, 1325)
        Me.PossibilitiesTextBox.Text = unknownText
        Me.WorkTimeTextBox.Text = unknownText
        Me.BufferSizeTextBox.Text = unknownText
        Me.ReadDetailsDriveTimeTextBox.Text = unknownText
        Me.ATAATAPIVersionTextBox.Text = unknownText
        Me.LettersHardDrivesTextBox.Text = unknownText
        Me.TransferModeTextBox.Text = unknownText
        Me.SerialNumberTextBox.Text = unknownText
        Me.VersionOfFirmwareTextBox.Text = unknownText
        Me.VolumeTextBox.Text = unknownText
        Me.ModelTextBox.Text = unknownText
        Me.HDDNameTextBox.Text = unknownText
    End Sub

    Private Sub ShowDetailedInfoForPropertySelectedRow()
        ' With no selected row there is nothing to describe, so the label is left as it is.
        If Me.SmartGridView1.GetSelectedRows().Length = 0 Then Return
        ' The label is the localized prefix, then the first selected row's name, then a separator,
        ' then the value from the Id column.
        CharacteristicsLabel.Text = SG.Tr(StringResources.CommonGeneral, 1321) + Me.SmartGridView1.GetRowCellDisplayText(DirectCast(Me.SmartGridView1.GetSelectedRows().GetValue(0), Integer), Me.SmartGridView1.Columns(StringResources.Empty))
        CharacteristicsLabel.Text += StringResources.DoubleColon
        Dim data As String = Me.SmartGridView1.GetRowCellDisplayText(DirectCast(Me.SmartGridView1.GetSelectedRows().GetValue(0), Integer), Me.SmartGridView1.Columns(StringResources.Id))

        CharacteristicsLabel.Text += data
    End Sub

    ''' <summary>
    ''' Linear search that counts positions in DetailedTable. For example, ID 5 matches at index 4
    ''' and returns DetailsNames(4). It returns Nothing if the ID is absent or the names run out
    ''' first.
    ''' </summary>
    Private Shared Function GetDetailedTitleNew(id As Integer) As String
        Dim index = 0

		For Each detail As Integer In DetailedTable
			If detail = id Then
				Return If(index < DetailsNames.Length, DetailsNames(index), Nothing)
			End If

			index += 1
		Next

		Return Nothing
	End Function

	''' <summary>
	''' Runs again on click so the label follows the selection.
	''' </summary>
	Private Sub SmartGrid_Click(sender As Object, e As EventArgs)
		Me.ShowDetailedInfoForPropertySelectedRow()
	End Sub

	''' <summary>
	''' Runs again on key press so keyboard navigation also updates the label.
	''' </summary>
	Private Sub SmartGrid_KeyPress(sender As Object, e As KeyPressEventArgs)
		Me.ShowDetailedInfoForPropertySelectedRow()
	End Sub

End Class
