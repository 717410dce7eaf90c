' The slots that TaskRunnerBase calls and its pages fill: one name per slot (the pages named them differently).
Partial Public MustInherit Class TaskRunnerBase(Of T As {EventArgs, IListItem})

    ' the page's category in the host
    Public MustOverride Shadows ReadOnly Property IsBusy As String

    ' the rows, one scan each
    Protected MustOverride Function GetTweakItems() As List(Of ScanView(Of T))

    ' the prefix of each row's check-box setting
    Protected MustOverride Function GetPageKey() As String

    ' the button that acts on the ticked results
    Protected MustOverride Function GetSecondaryButton() As DevExpress.XtraEditors.SimpleButton

    ' the run/stop button
    Protected MustOverride Function GetPrimaryButton() As DevExpress.XtraEditors.SimpleButton

    ' the settings stamped with the time of each run
    Protected MustOverride Function GetDependencies() As IEnumerable(Of String)

    ' True: the rows scan in the background, started from the UI thread
    Protected MustOverride Function CanFilter() As Boolean

    ' one line of the results list
    Protected MustOverride Function CreateListItem(item As T) As ListViewItem

    ' the name of a result's line
    Protected MustOverride Function GetItemName(item As T) As String

    ' the results list
    Protected MustOverride Function GetResultsList() As DockedListView

    ' the button that shows the results of every row
    Protected MustOverride Function GetShowAllButton() As Control

    ' A row found a result (it waits until the row finishes) or took one off (its line goes).
    Protected Overridable Sub RefreshTotalSize(sender As Object, item As T)
        If item.g Then
            SyncLock pendingResults
                pendingResults.Add(item)
            End SyncLock
            Return
        End If
        If resultsList Is Nothing Then Return
        For Each listItem As ListViewItem In resultsList.Items
            If listItem.Tag Is CObj(item) Then
                resultsList.RemoveItem(listItem)
                Exit For
            End If
        Next
    End Sub

End Class
