''' <summary>
''' Places the given controls in a TableLayoutPanel below the header and sizes the group to fit. The
''' other constructors pass a column count of 4 to the last one, and only the Height overload turns
''' on the explicit height. arControlProc fills the table row by row and weights each row by its
''' tallest control. It sets the table height to 1.2 times the summed row heights and, unless the
''' explicit height is on, recomputes the group height from that.
''' </summary>
Public Class ControlGroup

	Private Const space As Integer = 10
	Private Const defaultColumnCount As Integer = 4
	Private Const minPaddning As Integer = 5

	Private _columnCount As Integer
	Private ReadOnly _tlpControls As TableLayoutPanel
	Private _oldWidth As Integer
	Private ReadOnly _enableTlpHeight As Boolean

	Public Sub New(ByVal Name As String, ByVal ParamArray Controls() As Control)
		Me.New(Name, 4, False, 0, Controls)
	End Sub

	Public Sub New(ByVal Height As Integer, ByVal Name As String, ByVal ParamArray Controls() As Control)
		Me.New(Name, 4, True, Height, Controls)
	End Sub

	Public Sub New(ByVal Name As String, ByVal ColumnCount As Integer, ByVal ParamArray Controls() As Control)
		Me.New(Name, ColumnCount, False, 0, Controls)
	End Sub

	Public Sub New(ByVal Name As String, ByVal ColumnCount As Integer, ByVal enableTlpHeight As Boolean, ByVal Height As Integer, ByVal ParamArray Controls() As Control)
		MyBase.New(Name)
		InitializeComponent()

		BackColor = Color.Transparent
		_oldWidth = Width
		_tlpControls = New TableLayoutPanel
		_columnCount = ColumnCount
		_enableTlpHeight = enableTlpHeight

		' Applied before the layout runs; arControlProc overwrites it unless _enableTlpHeight is
		' True.
		Me.Height = Height

		AddHandler SizeChanged, AddressOf ControlGroup_SizeChanged

		arControlProc(Controls)
	End Sub

	Private Sub ControlGroup_SizeChanged(ByVal sender As Object, ByVal e As EventArgs)
		' Only width changes are passed on; the table stays 5 pixels narrower than the group.
		If _oldWidth = Width Then
			Return
		End If
		_oldWidth = Width
		_tlpControls.Width = Width - minPaddning
	End Sub

	Private Sub arControlProc(ByVal ParamArray Controls() As Control)
		' настройка таблицы
		If (Controls.Length = 1) Then
			_columnCount = 1
		End If
		_tlpControls.Margin = New Windows.Forms.Padding(0, 0, 0, 0)
		_tlpControls.ColumnCount = _columnCount
		_tlpControls.ColumnStyles.Clear()
		For i As Integer = 0 To _columnCount - 1
			_tlpControls.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100.0F / _columnCount))
		Next
		_tlpControls.Location = New Point(space, 5 + _headerLabel.Height)
		' Ceiling division: 7 controls in 4 columns give 1 + 1 = 2 rows.
		_tlpControls.RowCount = Controls.Length \ _columnCount + If(Controls.Length Mod _columnCount > 0, 1, 0)
		Dim W As Integer = 0

		' заполнение таблицы
		For i As Integer = 0 To Controls.Length - 1
			_tlpControls.Controls.Add(Controls(i), i Mod _columnCount, i \ _columnCount)

			' Only the first cell of each row adds to W, so W ends as the sum of each row's
			' tallest control height.
			If (i Mod _columnCount <> 0) Then
				Continue For
			End If

			Dim ht As Integer = Controls(i).Height
			Dim hnext As Integer = 0

			For j As Integer = i + 1 To Math.Min(i + _columnCount, Controls.Length) - 1
				If Controls(j) IsNot Nothing AndAlso Controls(j).Height > hnext Then hnext = Controls(j).Height
			Next

			W += If(ht > hnext, ht, hnext)
		Next

		For i As Integer = 0 To _tlpControls.RowCount - 1
			Dim ht As Integer = Controls(i * _columnCount).Height
			Dim hnext As Integer = 0

			For j As Integer = i * _columnCount + 1 To Math.Min((i + 1) * _columnCount, Controls.Length) - 1
				If Controls(j).Height > hnext Then hnext = Controls(j).Height
			Next

			Dim ih As Integer = If((ht > hnext), ht, hnext)
			' Rows whose tallest controls are 30 and 20 give W = 50, weights 0.6 and 0.4, a table
			' 60 high, and a group height of 60 + 10 + the header height.
			_tlpControls.RowStyles.Add(New RowStyle(SizeType.Percent, ih / CSng(W)))
		Next

		Dim totalHeight As Integer = CInt(Fix(W * 1.2))

		_tlpControls.Height = totalHeight

		If (Not [_enableTlpHeight]) Then
			Height = totalHeight + space + _headerLabel.Height
		End If

		If _columnCount = 1 Then
			For i As Integer = 0 To Controls.Length - 1
				Controls(i).Dock = DockStyle.Fill
			Next
		End If

		Me.Controls.Add(_tlpControls)
	End Sub

End Class
