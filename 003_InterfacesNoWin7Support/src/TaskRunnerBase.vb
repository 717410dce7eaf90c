' Base panel that runs a set of ScanView rows, each started when its checkbox is checked, and
' lists their results in a DockedListView. WireUpControls must be called before anything else,
' because taskItems, the buttons, the results list and runCommand are only assigned there. The run
' button, StartRun and the command toggle the shared running flag. RunWorker starts the checked
' rows, on a thread-pool thread unless CanFilter is true. Each row's Completed event comes back
' through Item_Finished to CheckCompletion, which ends the run once no row is Active. Expand and
' OnShrinking raise RunStarted and RunFinished and switch the command's name and icon.
Imports System.Threading

Partial Public MustInherit Class TaskRunnerBase(Of T As {EventArgs, IListItem})
    Inherits CollapsiblePanel
    Implements Interfaces.IRunable

    Public Event RunStarted As EventHandler
    Public Event RunFinished As EventHandler

    Private taskItems As List(Of ScanView(Of T))
    Private actionButton As DevExpress.XtraEditors.SimpleButton
    Private selectedItem As ScanView(Of T)
    Private isWired As Boolean
    ''' <summary>
    ''' Set on the UI thread and read by RunWorker between rows. It is cleared by a stop click or by
    ''' CheckCompletion.
    ''' </summary>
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

    ''' <summary>
    ''' Unlike RunButton_Click, a call while a run is in progress does nothing.
    ''' </summary>
    Public Sub StartRun() Implements Interfaces.IRunable.StartRun
        If Not running Then
            running = True
            RunTasks()
        End If
    End Sub

    Protected Sub WireUpControls()
        taskItems = GetTweakItems()
        actionButton = GetSecondaryButton()
        runButton = Me.GetPrimaryButton()
        Dim index As Integer = 0
        For Each item As ScanView(Of T) In taskItems
            AddHandler item.ItemChanged, AddressOf RefreshTotalSize
            AddHandler item.Completed, AddressOf Item_Finished
            AddHandler item.ItemsReported, AddressOf Item_ResultsRequested
            ' Each checkbox gets a setting named from the page key and the row's position, so the
            ' setting a row uses depends on the order GetTweakItems returns.
            DirectCast(item.StartControl, BooleanTweakCheckBox).Tweaker = New BooleanSetting(String.Format(StringDecryptor.DecodeString("", 3), GetPageKey(), index))
            index += 1
        Next
        AddHandler runButton.Click, AddressOf RunButton_Click
        AddHandler actionButton.Click, AddressOf ActionButton_Click
        isWired = True
        ' resultsList is still Nothing here, which is why UpdateActionButton checks it before
        ' clearing.
        UpdateActionButton()
        resultsList = Me.GetResultsList()
        AddHandler resultsList.ItemCheck, AddressOf ResultsList_ItemCheck
        AddHandler resultsList.MouseClick, AddressOf ResultsList_MouseClick
        AddHandler GetShowAllButton().Click, AddressOf ShowAllButton_Click
        SetUpCommand()
    End Sub

    Private Sub SetUpCommand()
        ' ToggleFromCommand and IsRunning let the command start or stop a run and report state;
        ' the command is also the only entry given to MyBase.b.
        Dim command As New CommandItem(StringDecryptor.DecodeString("", 8), StringDecryptor.DecodeString("", 1), AddressOf ToggleFromCommand, AddressOf IsRunning)
        command.Icon = CType(ImageLoader.b(StringDecryptor.DecodeString("", 3)), Image)
        runCommand = command
        MyBase.b = New CommandItem() {runCommand}
    End Sub

    ''' <summary>
    ''' e.NewValue is the state about to be applied. The Tag must be an IBooleanTweaker here, while
    ''' ResultsList_MouseClick casts the same Tag to T. A failed cast goes to ErrorLogger.c.
    ''' </summary>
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

    Private Sub Item_ResultsRequested(sender As Object, e As ItemsEventArgs(Of T))
        Me.ShowItemResults(DirectCast(sender, ScanView(Of T)), e.Items)
    End Sub

    Private Sub ActionButton_Click(sender As Object, e As EventArgs)
        For Each item As ScanView(Of T) In taskItems
            item.e()
        Next
    End Sub

    ''' <summary>
    ''' On a stop, running is cleared first so the RunWorker loop starts no further rows.
    ''' </summary>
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
        ' Completed can be raised from the worker thread, so the handler re-runs itself on the UI
        ' thread before touching the list.
        If Me.InvokeRequired Then
            Me.Invoke(New MethodInvoker(Sub() Item_Finished(sender, e)))
            Return
        End If
        SyncLock pendingResults
            If pendingResults.Count > 0 Then
                Dim listItems As ListViewItem() = pendingResults.Select(New Func(Of T, ListViewItem)(AddressOf CreateListItem)).ToArray()
                resultsList.Items.AddRange(listItems)
            End If
            pendingResults.Clear()
        End SyncLock
        CheckCompletion()
    End Sub

    Private Sub UpdateActionButton()
        ' Counts results across all rows; with none, the action button is disabled and the list is
        ' cleared under its lock.
        Dim total As Integer = taskItems.Sum(Function(item) item.Items.Count)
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
        Return taskItems.Any(Function(item) DirectCast(item.StartControl, BooleanTweakCheckBox).Checked)
    End Function

    Protected Overridable Sub RunTasks()
        ' When no row is checked nothing starts, but Expand still runs and RunStarted is raised.
        If HasCheckedItems() Then
            For Each key As String In GetDependencies()
                ' Each dependency key gets the current time passed to FlagStore.b and its usage
                ' count raised before the run begins.
                FlagStore.b(Of DateTime)(key, DateTime.Now)
                UsageCounter.Increment(key)
            Next
            runButton.Text = Localizator.SG.Tr(StringDecryptor.DecodeString("", 5), 1359, New Object() {})
            ' With CanFilter true the rows run synchronously on the calling thread; otherwise a
            ' thread-pool thread runs them.
            If CanFilter() Then
                RunWorker(Nothing)
            Else
                ThreadPool.QueueUserWorkItem(New WaitCallback(AddressOf RunWorker))
            End If
        End If
        Me.Expand()
    End Sub

    Private Sub RunWorker(state As Object)
        If Not CanFilter() Then
            For Each item As ScanView(Of T) In taskItems
                item.StartControl.Enabled = False
            Next
        End If
        ' All checked rows are marked Active before any starts, so CheckCompletion, triggered when
        ' an early row completes, still sees later rows active and does not end the run early.
        For Each item As ScanView(Of T) In taskItems
            If DirectCast(item.StartControl, BooleanTweakCheckBox).Checked Then
                item.Active = True
            End If
        Next
        For Each item As ScanView(Of T) In taskItems
            ' Checked between rows, so a stop takes effect before the next row begins, not inside
            ' the current one.
            If Not running Then
                Exit For
            End If
            If DirectCast(item.StartControl, BooleanTweakCheckBox).Checked Then
                item.Begin(CanFilter())
            End If
        Next
        If Not CanFilter() Then
            For Each item As ScanView(Of T) In taskItems
                item.StartControl.Enabled = True
            Next
        End If
        UpdateActionButton()
    End Sub

    Private Sub CheckCompletion()
        ' A run ends only when every row has cleared its Active flag.
        If taskItems.Any(Function(item) item.Active) Then
            Return
        End If
        running = False
        ResetRunButton()
        UpdateActionButton() ' the rows ran in the background: only now do they hold their results
        Me.OnShrinking()
    End Sub

    Private Sub ResetRunButton()
        runButton.Text = Localizator.SG.Tr(StringDecryptor.DecodeString("", 1), 1297, New Object() {})
        For Each item As ScanView(Of T) In taskItems
            item.StartControl.Enabled = True
        Next
    End Sub

    ''' <summary>
    ''' running is not changed here; RunButton_Click clears it before calling.
    ''' </summary>
    Private Sub StopTasks()
        For Each item As ScanView(Of T) In taskItems
            item.Resume()
        Next
        ResetRunButton()
        UpdateActionButton()
        Me.OnShrinking()
    End Sub

    ''' <summary>
    ''' Hides the base Expand. The command is renamed and re-iconed, and RaiseChanged lets anything
    ''' showing it pick up the change.
    ''' </summary>
    Protected Overridable Shadows Sub Expand()
        RaiseEvent RunStarted(Me, EventArgs.Empty)
        runCommand.Name = StringDecryptor.DecodeString("", 0)
        runCommand.Icon = CType(ImageLoader.b(StringDecryptor.DecodeString("", 2)), Image)
        runCommand.RaiseChanged()
    End Sub

    ''' <summary>
    ''' RunFinished is raised last, after the command has been switched back.
    ''' </summary>
    Protected Overridable Shadows Sub OnShrinking()
        runCommand.Name = StringDecryptor.DecodeString("", 8)
        runCommand.Icon = CType(ImageLoader.b(StringDecryptor.DecodeString("", 8)), Image)
        runCommand.RaiseChanged()
        RaiseEvent RunFinished(Me, EventArgs.Empty)
    End Sub

    Protected Overrides Sub Dispose(disposing As Boolean)
        ' Without wiring, taskItems and runButton are Nothing and StopTasks would fail.
        If isWired Then
            StopTasks()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private Sub ShowAllButton_Click(sender As Object, e As EventArgs)
        ' Does nothing when all results are already shown.
        If selectedItem Is Nothing Then
            Return
        End If
        selectedItem = Nothing
        ShowAllResults()
    End Sub

    ''' <summary>
    ''' With a row selected only its results are listed; otherwise every row's results are added in
    ''' taskItems order.
    ''' </summary>
    Protected Sub ShowAllResults()
        SyncLock resultsList
            resultsList.SuspendLayout()
            resultsList.Clear()
            If selectedItem IsNot Nothing Then
                Dim selectedListItems As ListViewItem() = CreateListItems(selectedItem.Items)
                resultsList.Items.AddRange(selectedListItems)
            Else
                For Each item As ScanView(Of T) In taskItems
                    Dim itemListItems As ListViewItem() = CreateListItems(item.Items)
                    resultsList.Items.AddRange(itemListItems)
                Next
            End If
            resultsList.ResumeLayout()
        End SyncLock
    End Sub

    Private Function CreateListItems(results As List(Of T)) As ListViewItem()
        ' The upper bound Count - 1 gives exactly Count slots, and an empty list yields a
        ' zero-length array.
        Dim listItems As ListViewItem() = New ListViewItem(results.Count - 1) {}
        Dim index As Integer = 0
        For Each result As T In results
            Dim listItem As ListViewItem = CreateListItem(result)
            listItems(index) = listItem
            index += 1
        Next
        Return listItems
    End Function

    Private Sub ShowItemResults(row As ScanView(Of T), results As List(Of T))
        ' A report from the row already shown does nothing, so its list is not rebuilt.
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
        ' Only pendingResults is created here; the other fields wait for WireUpControls.
        pendingResults = New List(Of T)()
    End Sub

    Private Sub ResultsList_MouseClick(sender As Object, e As MouseEventArgs)
        ' The context menu belongs to the first selected item and opens at the click point,
        ' relative to the list.
        If e.Button = MouseButtons.Right Then
            If resultsList.SelectedItems.Count = 0 Then
                Return
            End If
            Dim listItem As ListViewItem = resultsList.SelectedItems(0)
            Dim result As T = DirectCast(listItem.Tag, T)
            result.ContextActions.Show(resultsList, New Point(e.X, e.Y))
        End If
    End Sub

    Private Sub ToggleFromCommand()
        ' The command follows the same toggle as the run button, so it can stop a run as well as
        ' start one.
        RunButton_Click(Me, EventArgs.Empty)
    End Sub

    Private Function IsRunning() As Boolean
        Return running
    End Function

End Class
