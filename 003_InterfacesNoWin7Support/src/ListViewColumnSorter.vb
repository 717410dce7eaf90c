' Sorts WinForms ListView rows by the text of one column, treating the cells as text, numbers or
' dates. The ListView calls Compare on pairs of items, and Compare reads the column, data type,
' direction, case mode and culture from the protected fields near the end of the class, which the
' public properties wrap. HandleColumnClick drives one shared instance: it picks the column's type
' with DetermineSortType, flips the direction with ToggleSortOrder, then installs the sorter or
' re-sorts. SortByColumn does the same with a per-object instance but fixes a numeric, descending
' sort. Direction is stored as -1 for ascending and 1 for descending, and comparison results are
' scaled by it.
Imports System.Windows.Forms
Imports System.Globalization


''' <summary>
''' This class is an implementation of the 'IComparer' interface.
''' Class used to sort a ListView by a given column.
''' </summary>
Public Class ListViewColumnSorter
    Implements IComparer

    ''' <summary>
    ''' Shared by every ListView passed to HandleColumnClick, so column, type and direction carry
    ''' over from one click to the next.
    ''' </summary>
    Private Shared globalInstance As ListViewColumnSorter
    ''' <summary>
    ''' Created on the first SortByColumn call and kept per object; the containing object is not
    ''' itself the installed sorter.
    ''' </summary>
    Private columnInstance As ListViewColumnSorter

#Region "Public Propoerties"
    Public Overridable Property SortColumn As Integer
        Get
            SortColumn = SortColumnIndex
        End Get
        Set(ByVal Value As Integer)
            SortColumnIndex = Value
        End Set
    End Property

    Public Overridable Property SortType() As SortDataType
        Get
            SortType = SortDataKind
        End Get
        Set(ByVal Value As SortDataType)
            SortDataKind = Value
        End Set
    End Property

    Public Overridable Property BlockStrings As Boolean
        Get
            Return BlockStringsFlag
        End Get
        Set(ByVal Value As Boolean)
            BlockStringsFlag = Value
        End Set
    End Property

    ''' <summary>
    ''' Text makes string comparisons ignore case; Binary keeps case.
    ''' </summary>
    Public Overridable Property CompareMode As CompareMethod
        Get
            Return CompareMethodValue
        End Get
        Set(ByVal value As CompareMethod)
            CompareMethodValue = value
        End Set

    End Property

    Public Overridable Property LocaleName() As String
        Get
            Return CurrentLocale.Name
        End Get
        Set(ByVal Value As String)
            ' An empty name selects the current culture; any other name goes to
            ' CreateSpecificCulture. The result drives number, date and string handling in Compare
            ' and DetermineSortType.
            Select Case LCase(Value)
                Case ""
                    Me.CurrentLocale = System.Globalization.CultureInfo.CurrentCulture
                Case System.String.Empty
                    Me.CurrentLocale = System.Globalization.CultureInfo.InvariantCulture
                Case Else
                    Me.CurrentLocale = System.Globalization.CultureInfo.CreateSpecificCulture(Value)
            End Select

        End Set
    End Property

    Public Overridable Property SortDirection As SortOrder
        Get
            Select Case SortDirectionValue
                Case 1
                    Return System.Windows.Forms.SortOrder.Descending
                Case 0
                    Return System.Windows.Forms.SortOrder.None
                Case -1
                    Return System.Windows.Forms.SortOrder.Ascending
            End Select
        End Get
        Set(ByVal value As SortOrder)
            ' Setting None matches no case, so the stored direction stays as it was.
            Select Case value
                Case SortOrder.Ascending
                    SortDirectionValue = -1
                Case SortOrder.Descending
                    SortDirectionValue = 1

            End Select
        End Set
    End Property

#End Region

#Region "Public Functions"


    ''' <summary>
    ''' Compare the items in the appropriate column
    ''' for objects 'x' and 'y'.
    ''' </summary>
    ''' <param name="o1">item 1</param>
    ''' <param name="o2">item 2</param>
    Public Function Compare(ByVal o1 As Object, ByVal o2 As Object) As Integer Implements IComparer.Compare
        Dim c1, c2 As ListViewItem
        Dim sub1Text, sub2Text As String
        Dim double1, double2 As Double
        Dim dateTime1, dateTime2 As Date
        sub1Text = ""
        sub2Text = ""

        ' Objects that are not ListViewItems compare as equal.
        Try
            c1 = CType(o1, ListViewItem)
            c2 = CType(o2, ListViewItem)
        Catch
            ' Return '0' to indicate they are equal
            Return 0
        End Try

        ' If the SortColumn is less than zero, don't sort
        If SortColumnIndex < 0 Then
            ' Exit Function returns the default 0, so with SortColumnIndex at its initial -1 every
            ' pair compares equal.
            Exit Function
        End If

        ' Get the Text value for SortColumn for the item
        If SortColumnIndex < c1.SubItems.Count Then
            sub1Text = c1.SubItems(SortColumnIndex).Text
        End If

        If SortColumnIndex < c2.SubItems.Count Then
            sub2Text = c2.SubItems(SortColumnIndex).Text
        End If

        'default if column Data is empty 
        If Len(sub1Text) = 0 Then
            If Len(sub2Text) = 0 Then
                ' Both columns are empty. That's probably not an error
                Return 0
            Else
                Return SortDirectionValue
            End If
        ElseIf Len(sub2Text) = 0 Then
            Return -SortDirectionValue
        End If

        Select Case SortDataKind
            Case SortDataType.String
                ' Multiplying by -SortDirectionValue keeps the sign of String.Compare when
                ' ascending and flips it when descending. When BlockStringsFlag is set, which is
                ' its default, a string-typed comparison throws instead; both public helpers clear
                ' it first.
                If Not BlockStringsFlag Then Return -SortDirectionValue * String.Compare(sub1Text, sub2Text, CompareMethodValue = CompareMethod.Text, CurrentLocale)
                Throw New Exception("")
            Case SortDataType.Numeric
                ' Each cell must convert to a Double; if either fails, the pair compares as equal.
                Try
                    double1 = CType(sub1Text, Double)
                    double1 = Double.Parse(sub1Text, CurrentLocale.NumberFormat)
                Catch
                    Return 0
                End Try
                Try
                    double2 = Double.Parse(sub2Text, CurrentLocale.NumberFormat)
                Catch
                    Return 0
                End Try
                ' Worked case, ascending (-1): 2 vs 10 returns -1, so 2 lists first; descending
                ' returns 1 for the same pair.
                If double1 < double2 Then Return SortDirectionValue
                If double1 > double2 Then Return -SortDirectionValue
                Return 0
            Case SortDataType.Date
                ' Unparseable dates also compare as equal; the sign of Date.Compare is scaled like
                ' the string case.
                Try
                    dateTime1 = Date.Parse(sub1Text, CurrentLocale.DateTimeFormat)
                Catch
                    Return 0
                End Try
                Try
                    dateTime2 = Date.Parse(sub2Text, CurrentLocale.DateTimeFormat)
                Catch
                    Return 0
                End Try
                Return -SortDirectionValue * Date.Compare(dateTime1, dateTime2)
            Case Else
                Return 0
        End Select


    End Function

    ''' <summary>
    ''' The first non-empty cell picks the candidate: Numeric if it parses as a Double in
    ''' CurrentLocale, else Date if it parses as a date, else String at once. Each later non-empty
    ''' cell must parse as that same candidate, or the result is String. For example, "3", "", "4.5"
    ''' gives Numeric, while "3", "abc" gives String. A null ListView, a negative column, or a
    ''' column without non-empty cells gives String.
    ''' </summary>
    Public Overridable Function DetermineSortType(ByRef lv As ListView, ByVal column As Integer) As SortDataType
        DetermineSortType = SortDataType.String
        If lv Is Nothing Then Exit Function
        If column < 0 Then Exit Function
        Dim sText As String
        Dim isDateTime, isNumber As Integer
        Try
            isDateTime = 0
            isNumber = 0
            ' The Finally block restores the default cursor, including on the early Return paths.
            lv.Cursor = Cursors.WaitCursor
            For Each Item As ListViewItem In lv.Items
                ' Get the Text value for SortColumn for the item
                If column < Item.SubItems.Count Then
                    sText = Item.SubItems(column).Text
                    If Len(sText) > 0 Then
                        ' Once the candidate is numeric, a later cell that parses only as a date
                        ' ends the scan with String.
                        If isNumber > 0 Then
                            Try
                                Double.Parse(sText, CurrentLocale.NumberFormat)
                                ' It could be converted
                            Catch
                                Return SortDataType.String
                            End Try
                        Else
                            If isDateTime > 0 Then
                                Try

                                    Date.Parse(sText, CurrentLocale.DateTimeFormat)
                                    ' It could be converted
                                Catch
                                    Return SortDataType.String
                                End Try
                            Else
                                Try
                                    Double.Parse(sText, CurrentLocale.NumberFormat)
                                    isNumber += 1
                                Catch
                                    Try
                                        Date.Parse(sText, CurrentLocale.DateTimeFormat)
                                        isDateTime += 1
                                    Catch
                                        Return SortDataType.String
                                    End Try
                                End Try
                            End If
                        End If
                    End If
                End If

            Next
            If isDateTime > 0 Then Return SortDataType.Date
            If isNumber > 0 Then Return SortDataType.Numeric
            Return SortDataType.String
        Finally
            lv.Cursor = Cursors.Default
        End Try

    End Function

    ''' <summary>
    ''' Ascending goes to descending, while descending or none go to ascending. Because the field
    ''' starts at 1, a new sorter's first toggle gives ascending.
    ''' </summary>
    Public Overridable Function ToggleSortOrder() As SortOrder
        ToggleSortOrder = SortOrder.Ascending
        Select Case SortDirectionValue
            Case -1
                SortDirectionValue = 1
                ToggleSortOrder = SortOrder.Descending
            Case 0
                SortDirectionValue = -1
                ToggleSortOrder = SortOrder.Ascending
            Case 1
                SortDirectionValue = -1
                ToggleSortOrder = SortOrder.Ascending

        End Select
    End Function

    Public Shared Sub HandleColumnClick(ByVal lv As ListView, ByVal e As ColumnClickEventArgs)
        If (Not (globalInstance Is Nothing)) Then
        Else
            globalInstance = New ListViewColumnSorter()
            ' Clearing the sorter on first use makes the check below assign the new instance
            ' rather than re-sort with whatever sorter was already there.
            lv.ListViewItemSorter = Nothing
        End If

        globalInstance.SortColumn = e.Column
        globalInstance.SortType = globalInstance.DetermineSortType(lv, e.Column)
        globalInstance.CompareMode = Microsoft.VisualBasic.CompareMethod.Binary
        globalInstance.BlockStrings = False
        ' Direction is not reset when a different column is clicked, so the new column sorts
        ' opposite to the previous sort.
        globalInstance.ToggleSortOrder()


        ' Assigning ListViewItemSorter makes the ListView sort; when a sorter is already set, Sort
        ' re-runs it with the updated settings.
        If (lv.ListViewItemSorter Is Nothing) Then
            lv.ListViewItemSorter = CType(globalInstance, IComparer)
        Else
            lv.Sort()
        End If
    End Sub

    ''' <summary>
    ''' Sorts one column as numbers, largest first, in the current culture, regardless of what the
    ''' cells contain.
    ''' </summary>
    Public Sub SortByColumn(ByVal lv As ListView, ByVal column As Integer)
        If (Not (columnInstance Is Nothing)) Then
        Else
            columnInstance = New ListViewColumnSorter
            lv.ListViewItemSorter = Nothing
        End If
        columnInstance.LocaleName = ""
        columnInstance.SortColumn = column
        columnInstance.SortType = SortDataType.Numeric
        columnInstance.CompareMode = Microsoft.VisualBasic.CompareMethod.Binary
        columnInstance.BlockStrings = False
        columnInstance.SortDirection = System.Windows.Forms.SortOrder.Descending


        If (lv.ListViewItemSorter Is Nothing) Then
            lv.ListViewItemSorter = CType(columnInstance, IComparer)
        Else
            lv.Sort()
        End If

    End Sub

#End Region

#Region "Text Comparison"
    ''' <summary>
    ''' Uses the current culture; case handling inside CompareTextWithCulture comes from the
    ''' CompareMethodValue field.
    ''' </summary>
    Protected Overridable Function CompareText(ByVal sub1Text As String, ByVal sub2Text As String, ByVal compareMethod As CompareMethod) As CompareOutcome
        Return CompareTextWithCulture(sub1Text, sub2Text, CultureInfo.CurrentCulture, compareMethod)
    End Function

    ''' <summary>
    ''' Compares one character at a time over the length of sub1Text and returns the sign of the
    ''' first differing pair. When sub1Text is a prefix of a longer sub2Text, such as "ab" vs "abc",
    ''' it returns Less.
    ''' </summary>
    Protected Overridable Function CompareTextWithCulture(ByVal sub1Text As String, ByVal sub2Text As String, ByVal cultureInfo As CultureInfo, ByVal method As CompareMethod) As CompareOutcome
        Dim ignoreCase As Boolean = (CompareMethodValue = CompareMethod.Text)
        Dim textLength As Integer = Len(sub1Text)
        For i As Integer = 1 To textLength
            Dim s1char As String = Mid(sub1Text, i, 1)
            ' Mid past the end of sub2Text returns an empty string, so a shorter sub2Text is
            ' compared against empty characters.
            Dim s2char As String = Mid(sub2Text, i, 1)
            Dim charCompare As Integer
            charCompare = String.Compare(s1char, s2char, ignoreCase, cultureInfo)

            If charCompare <> 0 Then
                Return CType(charCompare, CompareOutcome)
            End If
        Next i
        'The sub-strings are equal 

        'If shorter, then comes first
        If Len(Mid(sub2Text, textLength + 1)) > 0 Then
            Return CompareOutcome.Less
        End If

        'all is equal 
        Return CompareOutcome.Equal
    End Function
#End Region

    ''' <summary>
    ''' Defaults are: strings blocked, no column selected, string type, case-insensitive text,
    ''' descending direction, and current culture.
    ''' </summary>
    Protected BlockStringsFlag As Boolean = True
    Protected SortColumnIndex As Integer = -1
    Protected SortDataKind As SortDataType = SortDataType.String
    Protected CompareMethodValue As CompareMethod = CompareMethod.Text
    ''' <summary>
    ''' -1 means ascending, 1 descending and 0 none; Compare either returns it directly or
    ''' multiplies by it.
    ''' </summary>
    Protected SortDirectionValue As Integer = 1
    Protected CurrentLocale As CultureInfo = CultureInfo.CurrentCulture

    Public Sub New()
    End Sub

#Region "ListViewColumnSorter-Enums  Members"
    ''' <summary>
    ''' Values follow the sign convention of String.Compare: negative, zero or positive.
    ''' </summary>
    Public Enum CompareOutcome
        Greater = 1
        Equal = 0
        Less = -1
    End Enum

    Public Enum SortDataType
        [Date] = 3
        Numeric = 2
        [String] = 1
    End Enum

#End Region

End Class
