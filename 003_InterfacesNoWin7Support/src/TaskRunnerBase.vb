Imports System.Threading

Partial Public MustInherit Class TaskRunnerBase(Of T As {EventArgs, ITaskItemEvent})
    Inherits CollapsiblePanel
    Implements Interfaces.IRunable

    Public Event IsBusy As EventHandler
    Public Event RunFinished As EventHandler

    Private taskItems As List(Of ItemRow(Of T))
    Private actionButton As DevExpress.XtraEditors.SimpleButton
    Private selectedItem As ItemRow(Of T)
    Private isWired As Boolean
    Private running As Boolean
    Private resultsList As DockedListView
    Private runButton As DevExpress.XtraEditors.SimpleButton
    Private runCommand As CommandItem
    Private pendingResults As List(Of T)

    Private ReadOnly Property ActionButtonText As String
        Get
            Return Localizator.SG.Tr(StringDecryptor.DecodeString("", 6), 1358, New Object() {})
        End Get
    End Property

    Public Sub StartRun() Implements Interfaces.IRunable.StartRun
        If Not running Then
            running = True
            RunTasks()
        End If
    End Sub

    Protected Sub WireUpControls()
        taskItems = b()
        actionButton = d()
        runButton = Me.e()
        Dim index As Integer = 0
        For Each item As ItemRow(Of T) In taskItems
            item.a(New EventHandler(Of T)(AddressOf a))
            item.c(New EventHandler(AddressOf Item_Finished))
            item.a(New EventHandler(Of TaskItemEventArgs(Of T))(AddressOf Item_ResultsRequested))
            DirectCast(item.a(), BooleanTweakCheckBox).Tweaker = New BooleanSetting(String.Format(StringDecryptor.DecodeString("", 3), c(), index))
            index += 1
        Next
        AddHandler runButton.Click, AddressOf RunButton_Click
        AddHandler actionButton.Click, AddressOf ActionButton_Click
        isWired = True
        UpdateActionButton()
        resultsList = Me.s()
        AddHandler resultsList.ItemCheck, AddressOf ResultsList_ItemCheck
        AddHandler resultsList.MouseClick, AddressOf ResultsList_MouseClick
        AddHandler t().Click, AddressOf ShowAllButton_Click
        SetUpCommand()
    End Sub

    Private Sub SetUpCommand()
        Dim command As New CommandItem(StringDecryptor.DecodeString("", 8), StringDecryptor.DecodeString("", 1), AddressOf ToggleFromCommand, AddressOf IsRunning)
        command.Icon = CType(ImageLoader.b(StringDecryptor.DecodeString("", 3)), Image)
        runCommand = command
        MyBase.b = New CommandItem() {runCommand}
    End Sub

    Private Sub ResultsList_ItemCheck(sender As Object, e As ItemCheckEventArgs)
        Try
            Dim listItem As ListViewItem = resultsList.Items(e.Index)
            If listItem IsNot Nothing Then
                DirectCast(listItem.Tag, Interfaces.IBooleanTweaker).Value = (e.NewValue = CheckState.Checked)
            End If
        Catch ex As Exception
            ErrorLogger.c(ex)
        End Try
    End Sub

    Private Sub Item_ResultsRequested(sender As Object, e As TaskItemEventArgs(Of T))
        Me.ShowItemResults(DirectCast(sender, ItemRow(Of T)), e.a)
    End Sub

    Private Sub ActionButton_Click(sender As Object, e As EventArgs)
        For Each item As ItemRow(Of T) In taskItems
            item.e()
        Next
    End Sub

    Private Sub RunButton_Click(sender As Object, e As EventArgs)
        If running Then
            running = False
            StopTasks()
            Return
        End If
        running = True
        RunTasks()
    End Sub

    Private Sub Item_Finished(sender As Object, e As EventArgs)
        If Me.InvokeRequired Then
            Me.Invoke(New MethodInvoker(Sub() Item_Finished(sender, e)))
            Return
        End If
        SyncLock pendingResults
            If pendingResults.Count > 0 Then
                Dim listItems As ListViewItem() = pendingResults.Select(New Func(Of T, ListViewItem)(AddressOf b)).ToArray()
                resultsList.Items.AddRange(listItems)
            End If
            pendingResults.Clear()
        End SyncLock
        CheckCompletion()
    End Sub

    Private Sub UpdateActionButton()
        Dim total As Integer = taskItems.Sum(Function(item) item.c())
        actionButton.Text = Me.ActionButtonText
        actionButton.Enabled = total > 0
        If total = 0 Then
            If resultsList IsNot Nothing Then
                SyncLock resultsList
                    resultsList.Items.Clear()
                End SyncLock
            End If
        End If
    End Sub

    Private Function HasCheckedItems() As Boolean
        Return taskItems.Any(Function(item) DirectCast(item.a(), BooleanTweakCheckBox).Checked)
    End Function

    Protected Overridable Sub RunTasks()
        If HasCheckedItems() Then
            For Each key As String In l()
                FlagStore.b(Of DateTime)(key, DateTime.Now)
                __n4e07408562bedb8b60ce05c1.a(key)
            Next
            runButton.Text = Localizator.SG.Tr(StringDecryptor.DecodeString("", 5), 1359, New Object() {})
            If f() Then
                RunWorker(Nothing)
            Else
                ThreadPool.QueueUserWorkItem(New WaitCallback(AddressOf RunWorker))
            End If
        End If
        Me.Expand()
    End Sub

    Private Sub RunWorker(state As Object)
        If Not f() Then
            For Each item As ItemRow(Of T) In taskItems
                item.a().Enabled = False
            Next
        End If
        For Each item As ItemRow(Of T) In taskItems
            If DirectCast(item.a(), BooleanTweakCheckBox).Checked Then
                item.a(True)
            End If
        Next
        For Each item As ItemRow(Of T) In taskItems
            If Not running Then
                Exit For
            End If
            If DirectCast(item.a(), BooleanTweakCheckBox).Checked Then
                item.b(f())
            End If
        Next
        If Not f() Then
            For Each item As ItemRow(Of T) In taskItems
                item.a().Enabled = True
            Next
        End If
        UpdateActionButton()
    End Sub

    Private Sub CheckCompletion()
        If taskItems.Any(Function(item) item.b()) Then
            Return
        End If
        running = False
        ResetRunButton()
        Me.OnShrinking()
    End Sub

    Private Sub ResetRunButton()
        runButton.Text = Localizator.SG.Tr(StringDecryptor.DecodeString("", 1), 1297, New Object() {})
        For Each item As ItemRow(Of T) In taskItems
            item.a().Enabled = True
        Next
    End Sub

    Private Sub StopTasks()
        For Each item As ItemRow(Of T) In taskItems
            item.g()
        Next
        ResetRunButton()
        UpdateActionButton()
        Me.OnShrinking()
    End Sub

    Protected Overridable Shadows Sub Expand()
        RaiseEvent IsBusy(Me, EventArgs.Empty)
        runCommand.Changed = StringDecryptor.DecodeString("", 0)
        runCommand.Icon = CType(ImageLoader.b(StringDecryptor.DecodeString("", 2)), Image)
        runCommand.RaiseChanged()
    End Sub

    Protected Overridable Sub OnShrinking()
        runCommand.Changed = StringDecryptor.DecodeString("", 8)
        runCommand.Icon = CType(ImageLoader.b(StringDecryptor.DecodeString("", 8)), Image)
        runCommand.RaiseChanged()
        RaiseEvent RunFinished(Me, EventArgs.Empty)
    End Sub

    Protected Overrides Sub Dispose(disposing As Boolean)
        If isWired Then
            StopTasks()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private Sub ShowAllButton_Click(sender As Object, e As EventArgs)
        If selectedItem Is Nothing Then
            Return
        End If
        selectedItem = Nothing
        ShowAllResults()
    End Sub

    Protected Sub ShowAllResults()
        SyncLock resultsList
            resultsList.SuspendLayout()
            resultsList.Clear()
            If selectedItem IsNot Nothing Then
                Dim selectedListItems As ListViewItem() = CreateListItems(selectedItem.e)
                resultsList.Items.AddRange(selectedListItems)
            Else
                For Each item As ItemRow(Of T) In taskItems
                    Dim itemListItems As ListViewItem() = CreateListItems(item.e)
                    resultsList.Items.AddRange(itemListItems)
                Next
            End If
            resultsList.ResumeLayout()
        End SyncLock
    End Sub

    Private Function CreateListItems(results As List(Of T)) As ListViewItem()
        Dim listItems As ListViewItem() = New ListViewItem(results.Count - 1) {}
        Dim index As Integer = 0
        For Each result As T In results
            Dim listItem As ListViewItem = b(result)
            listItems(index) = listItem
            index += 1
        Next
        Return listItems
    End Function

    Private Sub ShowItemResults(row As ItemRow(Of T), results As List(Of T))
        If selectedItem Is row Then
            Return
        End If
        SyncLock resultsList
            resultsList.SuspendLayout()
            resultsList.Clear()
            selectedItem = row
            Dim listItems As ListViewItem() = Me.CreateListItems(results)
            resultsList.Items.AddRange(listItems)
            resultsList.ResumeLayout()
        End SyncLock
    End Sub

    Protected Sub New()
        pendingResults = New List(Of T)()
    End Sub

    Private Sub ResultsList_MouseClick(sender As Object, e As MouseEventArgs)
        If e.Button = MouseButtons.Right Then
            If resultsList.SelectedItems.Count = 0 Then
                Return
            End If
            Dim listItem As ListViewItem = resultsList.SelectedItems(0)
            Dim result As T = DirectCast(listItem.Tag, T)
            result.d().Show(resultsList, New Point(e.X, e.Y))
        End If
    End Sub

    Private Sub ToggleFromCommand()
        RunButton_Click(Me, EventArgs.Empty)
    End Sub

    Private Function IsRunning() As Boolean
        Return running
    End Function

End Class
