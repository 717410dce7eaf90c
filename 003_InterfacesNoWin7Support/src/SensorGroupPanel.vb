' Builds one group box per entry of the DataSource's f array, each holding a SensorReadingRow per
' element of that entry's e(), and arranges the boxes in columns inside DrivesPanel. AddGroup
' registers every box in _groups and re-sorts the list tallest first. OnDrivesPanelLayout then
' places the boxes in that order, each into the column that is currently shortest. The column
' count comes from the control's width, so a resize reflows the boxes.
Partial Public Class SensorGroupPanel
    Inherits CollapsiblePanel
    Private ReadOnly _controller As DataSource
    Private Const RegionWidth As Integer = 425
    Private ReadOnly _groups As List(Of DevExpress.XtraEditors.GroupControl)
    Public Sub New(ByVal controller As DataSource)
        InitializeComponent()
        _groups = New List(Of DevExpress.XtraEditors.GroupControl)()
        AddHandler DrivesPanel.Layout, AddressOf OnDrivesPanelLayout
        Me._controller = controller
        For i As Integer = 0 To controller.f.Length - 1
            Me.AddGroup(controller.f(i), i)
            ' Grows the panel to fit the group with the most rows, at 27 pixels plus 23 per row: 4
            ' rows ask for 27 + 92 = 119. A later, shorter group cannot shrink it again.
            Me.Height = Math.Max(Me.Height, 27 + (controller.f(i).e().Length * 23))
        Next i
    End Sub

    Private Sub OnDrivesPanelLayout(ByVal sender As Object, ByVal e As LayoutEventArgs)
        ' One column per full 425 pixels of width, and never fewer than one: a width of 900 gives
        ' 2 columns, while 300 gives 0, which is raised to 1.
        Dim zRegionsCount As Integer = If(Width \ 425 <= 0, 1, Me.Width \ 425)
        Dim positions As List(Of Control)() = New List(Of Control)(zRegionsCount - 1) {}
        For i As Integer = 0 To zRegionsCount - 1
            positions(i) = New List(Of Control)()
        Next i
        ' Because _groups is kept tallest first, large boxes are placed early and the smaller ones
        ' that follow even out the column heights.
        For Each bx As DevExpress.XtraEditors.GroupControl In _groups
            Dim region As Integer = FindShortestColumn(positions)
            Dim zY As Integer = SensorGroupPanel.GetColumnHeight(positions(region))
            ' Columns are 435 pixels apart, 5 more than a box's 430-pixel width. The y value is
            ' the stacked height of the boxes already placed in that column.
            bx.Location = New System.Drawing.Point(region * 435, zY)
            positions(region).Add(bx)
        Next bx
        Me.DrivesPanel.AutoScrollPosition = New Point(0, 0)
    End Sub

    Private Shared Function FindShortestColumn(ByVal positions() As List(Of Control)) As Integer
        If positions.Length = 0 Then Return 0
        Dim region As Integer = 0
        Dim zLeast As Integer = SensorGroupPanel.GetColumnHeight(positions(0))
        For i As Integer = 1 To positions.Length - 1
            Dim zNext As Integer = SensorGroupPanel.GetColumnHeight(positions(i))
            ' The strict comparison keeps the first of several equally short columns, so ties go
            ' to the leftmost column.
            If zLeast > zNext Then
                zLeast = zNext
                region = i
            End If
        Next i
        Return region
    End Function

    Private Shared Function GetColumnHeight(ByVal clist As IEnumerable(Of Control)) As Integer
        Dim zY As Integer = 0
        For Each control As Control In clist
            ' Each box adds its height plus a 5-pixel gap. Boxes of 102 and 77 give 107 + 82 =
            ' 189, which is where the next box in that column starts.
            zY += control.Height + 5
        Next control
        Return zY
    End Function

    Private Sub AddGroup(ByVal gc As SensorGroup, ByVal twoParam As Integer)
        Dim group As New DevExpress.XtraEditors.GroupControl()
        group.Text = gc.a().Replace(StringDecryptor.DecodeString("Обобщенная сборка: [$SecondaryText]", 5), Localizator.SG.Tr(StringDecryptor.DecodeString("HDD", 4), 2561))
        group.Size = New Size(430, 10)
        Dim oneParam As DevExpress.XtraEditors.GroupControl = group
        For i As Integer = 0 To gc.e().Length - 1
            SensorGroupPanel.AddRow(oneParam, i, New SensorReadingRow(_controller, twoParam, i))
        Next i
        Me._groups.Add(oneParam)
        Me._groups.Sort(AddressOf SensorGroupPanel.CompareByHeight)
        Me.DrivesPanel.Controls.Add(oneParam)
    End Sub

    Private Shared Sub AddRow(ByVal gc As DevExpress.XtraEditors.GroupControl, ByVal param As Integer, ByVal tc As SensorReadingRow)
        ' Rows stack from y = 25 with a 5-pixel gap. If a row were 20 pixels high, row 2 would sit
        ' at 25 + 2 × 25 = 75 and the box would become 102 pixels tall, so the last row added sets
        ' the final height.
        Dim zY As Integer = 25 + (param * (tc.Height + 5))
        tc.Location = New Point(10, zY)
        gc.Controls.Add(tc)
        gc.Height = zY + 27
    End Sub

    Private Shared Function CompareByHeight(ByVal first As DevExpress.XtraEditors.GroupControl, ByVal second As DevExpress.XtraEditors.GroupControl) As Integer
        If first IsNot Nothing AndAlso second IsNot Nothing Then
            If first Is second Then
                Return 0
            ElseIf first.Height <= second.Height Then
                Return 1
            Else
                Return -1
            End If
        End If
        Return 0
    End Function
End Class
