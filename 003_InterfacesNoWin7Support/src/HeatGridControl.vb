''' <summary>
''' Draws a 50-column by 12-row heat map of a cluster range, where each cell's color is the dominant
''' state of the readings that fall on it. AddReading converts a reading's cluster span into a row
''' and a column span, and MarkCells records the state and coverage percent in the GridCell matrix
''' and flags touched cells as dirty. On each timer tick RedrawDirtyCells invalidates only the
''' flagged cells, and OnPaint fills every cell with its dominant color and then draws the grid
''' lines. MarkCells and OnPaint lock the cells array so recording and painting do not interleave.
''' </summary>
Public Class HeatGridControl

#Region "Private Fields"

    ''' <summary>
    ''' Both arrays are indexed (column, row), so their first dimension matches COLS and their
    ''' second matches ROWS.
    ''' </summary>
    Private Const COLS As Integer = 50

    Private Const ROWS As Integer = 12

    ''' <summary>
    ''' If element of dirtyCells is true than this bubble should be repainted (bubble should be recolorized)
    ''' </summary>
    Private dirtyCells As Boolean(,)

    ''' <summary>
    ''' Holds data required to colorize bubble on each position.
    ''' </summary>
    Private cells As GridCell(,)

#End Region

#Region "Constructors"

    Public Sub New()
        Me.InitializeComponent()

        Me.BackColor = Theme.g_clrMapBackground
        ' Create array for holding bubbles.
        Me.cells = New GridCell(49, 11) {}
        ' Every slot gets its own GridCell so OnPaint can call GetDominantColor on each position.
        HeatGridControl.InitializeMatrix(Me.cells)
        ' Create matrix defining state of respective positions.
        Me.dirtyCells = New Boolean(49, 11) {}
        Me.DoubleBuffered = True
    End Sub

    Private Shared Sub InitializeMatrix(ByVal matrix As GridCell(,))

        For i As Integer = 0 To matrix.GetLength(0) - 1
            For j As Integer = 0 To matrix.GetLength(1) - 1
                matrix(i, j) = New GridCell()
            Next
        Next
    End Sub

#End Region

    Public Sub StartTimer()
        Me.refreshTimer.Enabled = True
    End Sub

    Public Sub StopTimer()
        Me.refreshTimer.Enabled = False
    End Sub

    ''' <summary>
    ''' Replaces both arrays with fresh ones, dropping all recorded readings, and Refresh repaints
    ''' immediately so every cell shows the background.
    ''' </summary>
    Public Sub ClearGrid()
        Me.cells = New GridCell(49, 11) {}

        HeatGridControl.InitializeMatrix(Me.cells)

        Me.dirtyCells = New Boolean(49, 11) {}

        Me.Refresh()
    End Sub

    Public Sub AddReading(ByVal reading As DrawClusterEventArgs, ByVal totalClusters As UInteger)

        ' Zero clusters registred ? Invalid situation.
        If totalClusters = 0 Then Return

        ' Clusters per row.
        Dim clustersPerRow As ULong = CULng(totalClusters \ ROWS)

        ' Calculate physical position in compressed matrix.
        Dim startOffset As ULong = reading.ClusterStart Mod clustersPerRow
        ' endOffset is the reading's end measured from the start of its row, so it can exceed
        ' clustersPerRow and spill into following rows, which MarkCells wraps.
        Dim endOffset As ULong = reading.ClusterEnd - reading.ClusterStart + startOffset

        Dim row As Integer = CInt(reading.ClusterStart \ clustersPerRow)

        ' Example with 1200 clusters: clustersPerRow is 100 and clustersPerCell is 2, and a
        ' reading from 250 to 420 gives startOffset 50, endOffset 220, row 2, startColumn 25 and
        ' endColumn 110, so MarkCells visits 86 positions ending at column 10 of row 4.
        Dim startColumn As Integer = CInt(Fix(CDbl(startOffset) / CDbl(clustersPerRow) * 50.0))
        Dim endColumn As Integer = CInt(Fix(CDbl(endOffset) / CDbl(clustersPerRow) * 50.0))

        ' Clusters per bubble.
        Dim clustersPerCell As ULong = CULng(totalClusters \ (ROWS * 50))

        ' These are the share of the first cell covered from the start cluster onward and the
        ' share of the last cell covered up to the end cluster; with clustersPerCell 2, start 250
        ' gives 100 and end 420 gives 0.
        Dim startPercent As ULong = ((clustersPerCell - (reading.ClusterStart Mod clustersPerCell)) * 100UL) \ clustersPerCell
        Dim endPercent As ULong = ((reading.ClusterEnd Mod clustersPerCell) * 100UL) \ clustersPerCell

        Me.MarkCells(reading.Color, row, startColumn, endColumn, startPercent, endPercent)
    End Sub

    Public Sub RedrawDirtyCells()
        For columnIndex As Integer = 0 To COLS - 1
            For rowIndex As Integer = 0 To ROWS - 1
                If Me.dirtyCells(columnIndex, rowIndex) Then
                    ' Width and height are padded by 2 pixels so truncating the fractional cell
                    ' size leaves no unrepainted sliver; clearing the flag stops the cell from
                    ' being invalidated again until MarkCells marks it.
                    Dim cellRect As New Rectangle(CInt(Fix(CSng(columnIndex) * Width / 50.0F)), CInt(Fix(CSng(rowIndex) * Height / 12.0F)), _
                                                  CInt(Fix(Width / 50.0F)) + 2, CInt(Fix(Height / 12.0F)) + 2)
                    Invalidate(cellRect)
                    Me.dirtyCells(columnIndex, rowIndex) = False
                End If
            Next
        Next
    End Sub

    Private Sub MarkCells(ByVal state As Alignment, ByVal row As Integer, ByVal startColumn As Integer, ByVal endColumn As Integer, _
                          ByVal startPercent As ULong, ByVal endPercent As ULong)

        Dim x, column, cellRow As Integer

        SyncLock Me.cells
            ' Color the bubble(s).
            For x = startColumn To endColumn
                ' Positions past the last column wrap into the following rows: x = 110 becomes
                ' column 10, two rows below the start row.
                If x < COLS Then
                    ' First block in geometric row.
                    column = x
                    cellRow = row
                Else
                    ' Next rows.
                    column = x Mod COLS
                    cellRow = row + x \ COLS
                End If

                ' Row must stay in scope.
                If cellRow >= ROWS Then cellRow = ROWS - 1

                ' The first position gets startPercent, the last gets endPercent and any between
                ' get full coverage; when start and end columns are equal, only startPercent is
                ' recorded.
                If x = startColumn Then
                    ' Start bubble
                    Me.cells(column, cellRow).AddValue(state, CInt(startPercent))
                ElseIf x = endColumn Then
                    ' Last bubble
                    Me.cells(column, cellRow).AddValue(state, CInt(endPercent))
                Else
                    ' Middle cluster
                    Me.cells(column, cellRow).AddValue(state, 100)
                End If

                ' Remember to colorize.
                Me.dirtyCells(column, cellRow) = True
            Next
        End SyncLock
    End Sub

    ''' <summary>
    ''' Skipping the erase, together with DoubleBuffered, avoids flicker, and OnPaint covers the
    ''' whole surface with cell fills.
    ''' </summary>
    Protected Overrides Sub OnPaintBackground(ByVal e As PaintEventArgs)
        ' Do nothing about background - to prevent screen flickering.
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        Dim g As Graphics = e.Graphics
        Dim column As Integer
        Dim row As Integer
        SyncLock Me.cells
            ' Fill whole map background
            For column = 0 To COLS - 1
                For row = 0 To ROWS - 1
                    ' Cells without readings are filled with the map background through
                    ' GetDominantColor.
                    Dim pen As Pen = New Pen(Me.cells(column, row).GetDominantColor(), 1.0F)
                    Dim rect As RectangleF = New RectangleF(CSng(column) * Width / 50.0F, CSng(row) * Height / 12.0F, Width / 50.0F, Height / 12.0F)
                    g.FillRectangle(pen.Brush, rect)
                Next
            Next
        End SyncLock

        ' Draw border for empty regions.
        Dim gridPen As New Pen(Theme.g_clrMapGrid, 1.0F)

        ' Vertical lines sit at each column's left edge; the bottom and right closing lines use
        ' Width-1 and Height-1 so they stay inside the client area.
        Dim columnWidth As Single = Width / 50.0F
        For columnIndex As Integer = 0 To COLS - 1
            ' Vertical lines (columns)
            Dim lineStart As New PointF(columnWidth * columnIndex, 0.0F)
            Dim lineEnd As New PointF(columnWidth * columnIndex, CSng(Height))

            g.DrawLine(gridPen, lineStart, lineEnd)
        Next

        ' Horizontal line bottom line of the controlRect.
        g.DrawLine(gridPen, 0, Height - 1, Width - 1, Height - 1)

        ' Horizontal lines (rows)
        Dim rowHeight As Single = Height / 12.0F

        For rowIndex As Integer = 0 To ROWS - 1
            Dim lineStart As New PointF(0.0F, rowHeight * rowIndex)
            Dim lineEnd As New PointF(CSng(Width), rowHeight * rowIndex)

            g.DrawLine(gridPen, lineStart, lineEnd)
        Next

        ' Last right vertical line.
        g.DrawLine(gridPen, Width - 1, 0, Width - 1, Height - 1)
    End Sub

    ''' <summary>
    ''' Readings only mark cells, and invalidation happens here, so repainting is batched per tick.
    ''' </summary>
    Private Sub OnRefreshTimerTick(ByVal sender As Object, ByVal e As EventArgs)
        Me.RedrawDirtyCells()
    End Sub

End Class
