''' <summary>
''' Accumulates, for one grid position, pairs of a state and the percent of that position the state
''' covers, and reduces them to one color. AddValue appends to two parallel lists that always grow
''' together and share an index. GetDominantColor picks the state with the largest percent and maps
''' it through the shared ToColor, which the legend dialog also uses, so both show the same colors.
''' </summary>
Public Class GridCell
#Region "Local Variables"

    ''' <summary>
    ''' Holds bubble states
    ''' </summary>
    Private arrayOfGBubblesData As List(Of Alignment)

    ''' <summary>
    ''' Holds percent of colored space on each bubble
    ''' </summary>
    Private arrayOfPercentByGBubbble As List(Of Integer)

#End Region

#Region "Methods"

    Private Sub InitializeLists()
        Me.arrayOfGBubblesData = New List(Of Alignment)()
        Me.arrayOfPercentByGBubbble = New List(Of Integer)()
    End Sub

    Public Sub AddValue(ByVal state As Alignment, ByVal percent As Integer)

        ' The lists are created on the first add, so a cell that never received a value keeps them
        ' as Nothing, which is what GetDominantColor tests.
        If Me.arrayOfGBubblesData Is Nothing Then
            Me.InitializeLists()
        End If
        ' Add state
        Me.arrayOfGBubblesData.Add(state)
        ' Add percent of colored space
        Me.arrayOfPercentByGBubbble.Add(percent)
    End Sub

    Public Function GetDominantColor() As Color

        ' An untouched cell shows the Left color, which ToColor maps to the map background.
        If Me.arrayOfGBubblesData Is Nothing Then Return GridCell.ToColor(Alignment.Left)

        '  Most acceptable state
        Dim maxPercent As Integer = Me.arrayOfPercentByGBubbble(0)
        '  Most acceptable state index
        Dim index As Integer = 0
        ' Strict less-than keeps the earliest entry on ties: percents 60, 80, 80 give index 1.
        For i As Integer = 1 To Me.arrayOfPercentByGBubbble.Count - 1
            If maxPercent < Me.arrayOfPercentByGBubbble(i) Then
                ' We found a better state
                maxPercent = Me.arrayOfPercentByGBubbble(i)
                index = i
            End If
        Next

        Dim result As Color = GridCell.ToColor(Me.arrayOfGBubblesData(index))

        Return result
    End Function

#End Region

#Region "Static Methods"

    ''' <summary>
    ''' Left and Stretch both map to the theme background; any value without a case throws with a
    ''' localized message.
    ''' </summary>
    Public Shared Function ToColor(ByVal state As Alignment) As Color

        Select Case state
            Case Alignment.Left

                Return Theme.g_clrMapBackground
            Case Alignment.Center

                Return Color.Green
            Case Alignment.Right

                Return Color.Blue
            Case Alignment.Top

                Return Color.Gray
            Case Alignment.Middle

                Return Color.Red
            Case Alignment.Bottom

                Return Color.YellowGreen
            Case Alignment.Fill

                Return Color.Yellow
            Case Alignment.Stretch

                Return Theme.g_clrMapBackground
            Case Else
                Throw New Exception(Localizator.SG.Tr("", 1261, New Object() {}))
        End Select
    End Function

#End Region

    Public Sub New()
    End Sub

End Class
