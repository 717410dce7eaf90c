' A Windows Forms panel that lists the machine's volumes with a tick box each, runs
' defragmentation or analysis passes on the ticked ones through a DefragMonitor, and shows their
' progress. The constructor builds one list row per volume, hooks the monitor's events and creates
' the two commands. RunTasks builds the task list and starts the monitor and a 50 ms timer, whose
' ticks refresh the elapsed time and the current row through UpdateProgress. Monitor events are
' marshalled onto the UI thread; they set currentRow and lastCompleted, which UpdateProgress
' reads, and Monitor_Finished restores the idle display.
Imports DevExpress.XtraEditors
Imports Localizator

Partial Public Class RunPanel
	Implements Interfaces.IRunable

	Public Event RunStarted As EventHandler
	Public Event RunFinished As EventHandler

	''' <summary>
	''' Index of the list row for the volume being processed, found by path in Monitor_TaskStarted;
	''' it is -1 when the path has no row, and the row-writing properties then do nothing.
	''' </summary>
	Private currentRow As Integer
	''' <summary>
	''' Parallel to volumes by index: checkBoxes(i) is the tick box docked in the row for
	''' volumes(i).
	''' </summary>
	Private checkBoxes As BooleanTweakCheckBox()
	Private volumes As Object()
	''' <summary>
	''' True from a successful RunTasks until StopRun or Monitor_Finished; it decides whether the
	''' buttons start a run or stop one.
	''' </summary>
	Private isRunning As Boolean
	''' <summary>
	''' Guards ClusterMap_Resize against re-entry, since setting the map's Height raises Resize
	''' again.
	''' </summary>
	Private isResizing As Boolean
	Private startTime As DateTime
	''' <summary>
	''' Width divided by height of the cluster map at its designed size, kept so later resizes keep
	''' the same shape.
	''' </summary>
	Private aspectRatio As Single
	Private monitor As DefragMonitor
	Private elapsedTimer As Timer
	Private defragCommand As CommandItem
	Private analyzeCommand As CommandItem

	Public ReadOnly Property IsBusy() As String
		Get
			Return StringDecryptor.DecodeString("", 4)
		End Get
	End Property

	''' <summary>
	''' The order matters: volumes must be loaded before PopulateTasks, and the monitor must exist
	''' before its events are hooked. The commands must also exist before ResetDisplay, which sets
	''' their IsEnabled and Icon.
	''' </summary>
	Public Sub New()
		InitializeComponent()

		btnLegend.LookAndFeel.SkinName = StringDecryptor.DecodeString("", 8)
		btnDefrag.LookAndFeel.SkinName = StringDecryptor.DecodeString("", 8)
		btnAnalyze.LookAndFeel.SkinName = StringDecryptor.DecodeString("", 2)
		' Ticks every 50 ms while a run is active and refreshes the elapsed label and progress
		' bars.
		elapsedTimer = New Timer() With {.Interval = 50}
		AddHandler elapsedTimer.Tick, AddressOf ElapsedTimer_Tick
		Me.lvTasks.BackColor = SystemColors.ControlLightLight
		Me.lvTasks.ForeColor = Theme.ListForeColor
		volumes = InstallInfo.GetVolumes()
		PopulateTasks()
		AddHandler btnDefrag.Click, AddressOf BtnDefrag_Click
		monitor = New DefragMonitor() With {.ShowDebugMessages = True, .ShowDebugLevel = 2}
		Me.HookMonitorEvents()
		CreateCommands()
		ResetDisplay()
		' Taken from the designer size, for example 400 by 200 gives 2.0.
		aspectRatio = CSng(Me.clusterMap.Width) / CSng(Me.clusterMap.Height)
		Localize()
	End Sub

	Private Sub CreateCommands()
		Me.defragCommand = New CommandItem("", StringDecryptor.DecodeString("", 2), New Action(AddressOf ExecuteDefrag), New Func(Of Boolean)(AddressOf CanExecuteDefrag)) With {.Icon = CType(ImageLoader.GetImage(StringDecryptor.DecodeString("", 0)), Image)}
		Me.analyzeCommand = New CommandItem("", StringDecryptor.DecodeString("", 4), New Action(AddressOf ExecuteAnalyze), New Func(Of Boolean)(AddressOf CanExecuteAnalyze)) With {.Icon = CType(ImageLoader.GetImage(StringDecryptor.DecodeString("", 4)), Image)}
		MyBase.Commands = New CommandItem() {Me.defragCommand, Me.analyzeCommand, Nothing}
	End Sub

	Private Sub Localize()
		_headerLabel.Text = SG.Tr(StringDecryptor.DecodeString("", 2), 1288, New Object() {})
		Me.lblStatus.Text = SG.Tr(StringDecryptor.DecodeString("", 1), 1278, New Object() {})
		lblElapsed.Text = SG.Tr(StringDecryptor.DecodeString("", 7), 1289, New Object() {})
		lblSummary.Text = SG.Tr(StringDecryptor.DecodeString("", 4), 1277, New Object() {})
		Me.lblCurrentItemCaption.Text = SG.Tr(StringDecryptor.DecodeString("", 8), 1290, New Object() {})
		btnDefrag.Text = SG.Tr(StringDecryptor.DecodeString("", 6), 1262, New Object() {})
		colLetter.Text = SG.Tr(StringDecryptor.DecodeString("", 2), 1291, New Object() {})
		colSize.Text = SG.Tr(StringDecryptor.DecodeString("", 2), 1292, New Object() {})
		colState.Text = SG.Tr(StringDecryptor.DecodeString("", 8), 1129, New Object() {})
		colFragmented.Text = SG.Tr(StringDecryptor.DecodeString("", 8), 1293, New Object() {})
		colPassProgress.Text = SG.Tr(StringDecryptor.DecodeString("", 0), 1294, New Object() {})
		colStatus.Text = SG.Tr(StringDecryptor.DecodeString("", 3), 1295, New Object() {})
		colTotalProgress.Text = SG.Tr(StringDecryptor.DecodeString("", 4), 1296, New Object() {})
		btnAnalyze.Text = SG.Tr(StringDecryptor.DecodeString("", 1), 1275, New Object() {})
		btnLegend.Text = SG.Tr(StringDecryptor.DecodeString("", 3), 1260, New Object() {})
		MyBase.Title = SG.Tr(StringDecryptor.DecodeString("", 1), 1288, New Object() {})
	End Sub

	''' <summary>
	''' Turns all volume tick boxes on or off together, so the selection cannot change during a run.
	''' </summary>
	Private WriteOnly Property TaskCheckBoxesEnabled() As Boolean
		Set(ByVal value As Boolean)
			For Each checkBox As BooleanTweakCheckBox In checkBoxes
				checkBox.Enabled = value
			Next
		End Set
	End Property

	''' <summary>
	''' Writes the total-progress bar docked in column 7 of the current row. Values outside 0 to 100
	''' are ignored, as is a row with no bar.
	''' </summary>
	Private WriteOnly Property TotalProgress() As Integer
		Set(ByVal value As Integer)
			If currentRow >= 0 Then
				Dim bar As ProgressBarControl = DirectCast(Me.lvTasks.GetDockedControl(7, currentRow), ProgressBarControl)
				If bar IsNot Nothing AndAlso value >= 0 AndAlso value <= 100 Then
					bar.Position = value
				End If
			End If
		End Set
	End Property

	''' <summary>
	''' The same as TotalProgress, but for the pass-progress bar in column 5.
	''' </summary>
	Private WriteOnly Property PassProgress() As Integer
		Set(ByVal value As Integer)
			If currentRow >= 0 Then
				Dim bar As ProgressBarControl = DirectCast(Me.lvTasks.GetDockedControl(5, currentRow), ProgressBarControl)
				If bar IsNot Nothing AndAlso value >= 0 AndAlso value <= 100 Then
					bar.Position = value
				End If
			End If
		End Set
	End Property

	Private WriteOnly Property StatusText() As String
		Set(ByVal value As String)
			If currentRow >= 0 Then
				Dim label As Label = DirectCast(Me.lvTasks.GetDockedControl(6, currentRow), Label)
				If label IsNot Nothing Then
					label.Text = value
				End If
			End If
		End Set
	End Property

	''' <summary>
	''' Entry point through IRunable. It always starts a defragmentation run, and does nothing while
	''' a run is already active.
	''' </summary>
	Public Sub StartRun() Implements Interfaces.IRunable.StartRun
		If Not isRunning Then
			RunTasks(RunState.Running)
		End If
	End Sub

	''' <summary>
	''' Acts as a toggle: it starts a defragmentation run when idle and stops the active run
	''' otherwise.
	''' </summary>
	Private Sub BtnDefrag_Click(ByVal sender As Object, ByVal e As EventArgs)
		If Not isRunning Then
			Me.RunTasks(RunState.Running)
			Return
		End If
		StopRun()
	End Sub

	''' <summary>
	''' An analysis-only run passes RunState.Idle as the task mode.
	''' </summary>
	Private Sub BtnAnalyze_Click(ByVal sender As Object, ByVal e As EventArgs)
		If Not isRunning Then
			Me.RunTasks(RunState.Idle)
			Return
		End If
		StopRun()
	End Sub

	Private Sub ElapsedTimer_Tick(ByVal sender As Object, ByVal e As EventArgs)
		If Not isRunning Then
			Return
		End If
		' For example, 125 seconds elapsed gives 2 minutes and 5 seconds.
		Dim minutes, seconds As Integer
		Dim elapsed As TimeSpan = DateTime.Now - startTime
		minutes = CInt(Math.Floor(elapsed.TotalMinutes))
		seconds = (DateTime.Now - startTime).Seconds Mod 60
		lblElapsed.Text = String.Format(SG.Tr(StringDecryptor.DecodeString("", 6), 1271, New Object() {}), minutes, seconds)
		UpdateProgress()
	End Sub

	''' <summary>
	''' Nothing past this point changes unless at least one ticked volume produced a task. Only then
	''' are the timestamp and usage count recorded, the buttons relabelled and the monitor started.
	''' </summary>
	Private Sub RunTasks(ByVal mode As RunState)
		Me.clusterMap.StartTimer()
		Dim tasks As New List(Of DefragTask)()
		Dim index As Integer
		If checkBoxes Is Nothing Then
			Return
		End If
		' Index i of checkBoxes and volumes refers to the same volume, because PopulateTasks
		' filled both in the same loop.
		For index = 0 To checkBoxes.Length - 1
			If checkBoxes(index) IsNot Nothing AndAlso checkBoxes(index).Checked AndAlso volumes IsNot Nothing AndAlso volumes(index) IsNot Nothing Then
				' The last argument is the used share of the volume in percent, for example 60 GB
				' used of 200 GB gives 30.0.
				tasks.Add(New DefragTask(volumes(index).GetPath(), mode, volumes(index).GetUsedSpace() / volumes(index).GetTotalSpace() * 100.0))
				' A defragmentation run queues a second, Idle-mode pass right after each volume's
				' main pass. For two volumes C and D this gives C Running, C Idle, D Running, D
				' Idle, which UpdateProgress splits per volume.
				If mode <> RunState.Idle Then
					tasks.Add(New DefragTask(volumes(index).GetPath(), RunState.Idle, volumes(index).GetUsedSpace() / volumes(index).GetTotalSpace() * 100.0))
				End If
			End If
		Next
		If tasks.Count > 0 Then
			FlagStore.SetValue(Of DateTime)(StringDecryptor.DecodeString("", 8), DateTime.Now)
			UsageCounter.Increment(StringDecryptor.DecodeString("", 8))
			startTime = DateTime.Now
			isRunning = True
			btnDefrag.Text = SG.Tr(StringDecryptor.DecodeString("", 5), 1272, New Object() {})
			btnAnalyze.Text = SG.Tr(StringDecryptor.DecodeString("", 1), 1273, New Object() {})
			monitor.StartTasks(tasks.ToArray())
			elapsedTimer.Start()
			TaskCheckBoxesEnabled = False
			' Only the button for the chosen mode stays enabled, so it can stop the run. The other
			' button and its command are disabled, and both commands are then told to refresh.
			If mode = RunState.Idle Then
				btnDefrag.Enabled = False
				Me.analyzeCommand.Icon = CType(ImageLoader.GetImage(StringDecryptor.DecodeString("", 8)), Image)
				Me.defragCommand.IsEnabled = False
			Else
				btnAnalyze.Enabled = False
				Me.defragCommand.Icon = CType(ImageLoader.GetImage(StringDecryptor.DecodeString("", 2)), Image)
				Me.analyzeCommand.IsEnabled = False
			End If
			Me.defragCommand.RaiseChanged()
			Me.analyzeCommand.RaiseChanged()
			RaiseEvent RunStarted(Me, EventArgs.Empty)
		End If
	End Sub

	''' <summary>
	''' Both buttons stay disabled until the monitor raises DefragDone and Monitor_Finished
	''' re-enables them.
	''' </summary>
	Private Sub StopRun()
		lblCurrentItem.Text = StringDecryptor.DecodeString("", 6)
		btnDefrag.Text = SG.Tr(StringDecryptor.DecodeString("", 1), 1274, New Object() {})
		btnAnalyze.Text = btnDefrag.Text
		btnAnalyze.Enabled = False
		btnDefrag.Enabled = False
		isRunning = False
		monitor.StopDefrag(False)
	End Sub

	Private Sub HookMonitorEvents()
		AddHandler monitor.ClearScreen, AddressOf RunPanel.Monitor_ClearScreen
		AddHandler monitor.Analyze, AddressOf RunPanel.Monitor_ShowAnalyze
		AddHandler monitor.ShowDebug, AddressOf RunPanel.Monitor_ShowDebug
		AddHandler monitor.ShowMove, AddressOf Me.Monitor_ShowMove
		AddHandler monitor.ShowStatus, AddressOf RunPanel.Monitor_ShowStatus
		AddHandler monitor.DefragDone, AddressOf Monitor_Finished
		AddHandler monitor.DrawCluster, AddressOf Me.Monitor_DrawCluster
		AddHandler monitor.TaskStarted, AddressOf Monitor_TaskStarted
		AddHandler monitor.TaskCompleted, AddressOf Me.Monitor_TaskCompleted
	End Sub

	''' <summary>
	''' The monitor raises its events off the UI thread, so each handler re-enters itself through
	''' Invoke before touching controls. Rows are keyed by volume path in PopulateTasks, which is
	''' what makes IndexOfKey work here.
	''' </summary>
	Private Sub Monitor_TaskStarted(ByVal sender As Object, ByVal e As TaskEventArgs)
		If Me.InvokeRequired Then
			Me.Invoke(New MethodInvoker(Sub() Monitor_TaskStarted(sender, e)))
		Else
			currentRow = Me.lvTasks.Items.IndexOfKey(e.Task.Path)
		End If
	End Sub

	Private Sub Monitor_DrawCluster(ByVal sender As Object, ByVal e As DrawClusterEventArgs)
		If Me.InvokeRequired Then
			Me.Invoke(New MethodInvoker(Sub() Monitor_DrawCluster(sender, e)))
		Else
			' Also passes the monitor's total cluster count with each reading.
			Me.clusterMap.AddReading(e, monitor.ClustersCount)
		End If
	End Sub

	''' <summary>
	''' RunFinished is raised before ResetDisplay clears the labels, progress bar and cluster map.
	''' </summary>
	Private Sub Monitor_Finished(ByVal sender As Object, ByVal e As EventArgs)
		If Me.InvokeRequired Then
			Me.Invoke(New MethodInvoker(Sub() Monitor_Finished(sender, e)))
			Return
		End If
		isRunning = False
		elapsedTimer.Stop()
		Me.clusterMap.StopTimer()
		TaskCheckBoxesEnabled = True
		btnDefrag.Enabled = True
		btnAnalyze.Enabled = True
		RaiseEvent RunFinished(Me, EventArgs.Empty)
		ResetDisplay()
		' The countdown dialog appears only when the after-finish box is ticked, the run was not
		' stopped by the user, and at least one task was a non-Idle pass. A run that only analyzed
		' never shows it.
		If chkAfterFinish.Checked AndAlso Not monitor.StopRequested Then
			Dim tasks As DefragTask() = monitor.Tasks
			If tasks.Any(Function(task) Not (task.Mode = RunState.Idle)) Then
				Dim countdown As New CountdownForm()
				countdown.ShowDialog()
			End If
		End If
	End Sub

	''' <summary>
	''' Puts the buttons, labels, cluster map and both commands back into their idle state. It runs
	''' both at construction and after each run.
	''' </summary>
	Private Sub ResetDisplay()
		btnDefrag.Text = SG.Tr(StringDecryptor.DecodeString("", 3), 1262, New Object() {})
		btnAnalyze.Text = SG.Tr(StringDecryptor.DecodeString("", 0), 1275, New Object() {})
		btnDefrag.Enabled = True
		btnAnalyze.Enabled = True
		Me.TotalProgress = 0
		lblElapsed.Text = String.Format(SG.Tr(StringDecryptor.DecodeString("", 4), 1276, New Object() {}), New Object() {})
		lblSummary.Text = SG.Tr(StringDecryptor.DecodeString("", 0), 1277, New Object() {})
		Me.lblStatus.Text = SG.Tr(StringDecryptor.DecodeString("", 8), 1278, New Object() {})
		Me.clusterMap.ClearGrid()
		Me.defragCommand.IsEnabled = True
		Me.defragCommand.Icon = CType(ImageLoader.GetImage(StringDecryptor.DecodeString("", 7)), Image)
		Me.defragCommand.RaiseChanged()
		Me.analyzeCommand.IsEnabled = True
		Me.analyzeCommand.Icon = CType(ImageLoader.GetImage(StringDecryptor.DecodeString("", 1)), Image)
		Me.analyzeCommand.RaiseChanged()
	End Sub

	Private Shared Sub Monitor_ShowStatus(ByVal sender As Object, ByVal e As ShowStatusEventArgs)
	End Sub

	''' <summary>
	''' Shows the source and target locations of the current move in the status label.
	''' </summary>
	Private Sub Monitor_ShowMove(ByVal sender As Object, ByVal e As ShowMoveEventArgs)
		If Me.InvokeRequired Then
			Me.Invoke(New MethodInvoker(Sub() Monitor_ShowMove(sender, e)))
		Else
			Me.lblStatus.Text = String.Format(SG.Tr(StringDecryptor.DecodeString("", 0), 1280, New Object() {}), e.FromLocation, e.ToLocation)
		End If
	End Sub

	Private Shared Sub Monitor_ShowDebug(ByVal sender As Object, ByVal e As ShowDebugEventArgs)
	End Sub

	Private Shared Sub Monitor_ShowAnalyze(ByVal sender As Object, ByVal e As ShowAnalyzeEventArgs)
	End Sub

	Private Shared Sub Monitor_ClearScreen(ByVal sender As Object, ByVal e As ClearScreenEventArgs)
	End Sub

	''' <summary>
	''' Maps the monitor's phase code to the row's status text. Codes 2 and 8 share translation
	''' 1282, code 7 is returned untranslated, and any other code falls back to translation 1287.
	''' </summary>
	Private Shared Function GetStatusText(ByVal code As Integer) As String
		Select Case code
			Case 1
				Return SG.Tr(StringDecryptor.DecodeString("", 5), 1281, New Object() {})
			Case 2
				Return SG.Tr(StringDecryptor.DecodeString("", 0), 1282, New Object() {})
			Case 3
				Return SG.Tr(StringDecryptor.DecodeString("", 8), 1283, New Object() {})
			Case 4
				Return SG.Tr(StringDecryptor.DecodeString("", 7), 1284, New Object() {})
			Case 5
				Return SG.Tr(StringDecryptor.DecodeString("", 6), 1285, New Object() {})
			Case 6
				Return SG.Tr(StringDecryptor.DecodeString("", 0), 1286, New Object() {})
			Case 7
				Return StringDecryptor.DecodeString("", 6)
			Case 8
				Return SG.Tr(StringDecryptor.DecodeString("", 2), 1282, New Object() {})
			Case Else
				Return SG.Tr(StringDecryptor.DecodeString("", 3), 1287, New Object() {})
		End Select
	End Function

	Private Sub ClusterMap_Resize(ByVal sender As Object, ByVal e As EventArgs)
		If isResizing Then
			Return
		End If
		isResizing = True
		' For example, with aspectRatio 2.0, a width of 300 gives a height of 150.
		Me.clusterMap.Height = CInt(Fix(Me.clusterMap.Width / aspectRatio))
		Me.clusterMap.Invalidate()
		isResizing = False
	End Sub

	Private Sub LvTasks_Resize(ByVal sender As Object, ByVal e As EventArgs)
		Dim statusColumn As ColumnHeader = colStatus
		Dim otherWidth As Integer = 0
		For Each column As ColumnHeader In Me.lvTasks.Columns
			If column IsNot statusColumn Then
				otherWidth += column.Width
			End If
		Next
		' The status column takes whatever width is left, less 30. For example, a list 800 wide
		' with 600 taken by the other columns gives 170.
		statusColumn.Width = Me.lvTasks.Width - otherWidth - 30
	End Sub

	Private Sub BtnLegend_Click(ByVal sender As Object, ByVal e As EventArgs)
		Dim legend As New LegendDialog()
		legend.ShowDialog()
	End Sub

	Private Sub ExecuteDefrag()
		BtnDefrag_Click(Me, EventArgs.Empty)
	End Sub

	Private Function CanExecuteDefrag() As Boolean
		Return isRunning AndAlso Me.defragCommand.IsEnabled
	End Function

	Private Sub ExecuteAnalyze()
		BtnAnalyze_Click(Me, EventArgs.Empty)
	End Sub

	Private Function CanExecuteAnalyze() As Boolean
		Return isRunning AndAlso Me.analyzeCommand.IsEnabled
	End Function

	' One row per volume, keyed by its path (Monitor_TaskStarted finds the row by it): its check box (column 0),
	' path, size, the fragmented-file count (4), pass progress (5), status (6) and total progress (7).
	' A volume's tick is kept in the settings under its path.
	Private Sub PopulateTasks()
		Dim count As Integer = If(volumes Is Nothing, 0, volumes.Length)
		' With no volumes, count is 0 and this makes an empty array, so the loop adds no rows.
		checkBoxes = New BooleanTweakCheckBox(count - 1) {}
		For index As Integer = 0 To count - 1
			Dim path As String = volumes(index).GetPath()
			' Divides by 2^30, so 536870912000 bytes is shown as "500.0 GB".
			Dim size As String = String.Format("{0:0.0} GB", volumes(index).GetTotalSpace() / 1073741824.0)
			Me.lvTasks.Items.Add(New ListViewItem(New String() {"", path, size, "", "", "", "", ""}) With {.Name = path})
			checkBoxes(index) = New BooleanTweakCheckBox() With {.Tweaker = New BooleanSetting(path, False)}
			Me.lvTasks.DockControl(checkBoxes(index), 0, index)
			Me.lvTasks.DockControl(New ProgressBarControl(), 5, index)
			Me.lvTasks.DockControl(New Label() With {.TextAlign = ContentAlignment.MiddleCenter}, 6, index)
			Me.lvTasks.DockControl(New ProgressBarControl(), 7, index)
		Next
	End Sub

	''' <summary>
	''' The task most recently reported complete, or Nothing before the first completion.
	''' UpdateProgress treats the task after it as the running one.
	''' </summary>
	Private lastCompleted As DefragTask

	' The running pass (monitor.CurrentData) in the current row: its progress, the row's share of the whole run
	' (the volume's passes done), its status and fragmented files; the item being worked on.
	Private Sub UpdateProgress()
		Dim data As HDDObserver.Implementation.DF.DefragData = monitor.CurrentData
		Dim tasks As DefragTask() = monitor.Tasks
		If data Is Nothing OrElse tasks Is Nothing OrElse tasks.Length = 0 OrElse currentRow < 0 Then Return
		' The running task is the one after lastCompleted. When lastCompleted is Nothing, IndexOf
		' gives -1, so the first task is chosen. Math.Min keeps the last task chosen once it too
		' has completed.
		Dim running As DefragTask = tasks(Math.Min(Array.IndexOf(tasks, lastCompleted) + 1, tasks.Length - 1))
		Dim passes As List(Of DefragTask) = tasks.Where(Function(task) task.Path = running.Path).ToList()
		PassProgress = data.Progress
		' The volume's finished passes count 100 each, and the result is averaged over its passes.
		' For example, in the second of two passes at 40%, (1*100+40)\2 gives 70.
		TotalProgress = (passes.IndexOf(running) * 100 + data.Progress) \ passes.Count
		StatusText = GetStatusText(data.Phase)
		Me.lvTasks.Items(currentRow).SubItems(4).Text = data.FragmentedFiles.ToString()
		lblCurrentItem.Text = monitor.CurrentPath
	End Sub

	Private Sub Monitor_TaskCompleted(ByVal sender As Object, ByVal e As TaskEventArgs)
		If Me.InvokeRequired Then
			Me.Invoke(New MethodInvoker(Sub() Monitor_TaskCompleted(sender, e)))
			Return
		End If
		' Progress is refreshed while lastCompleted still points to the previous task, so the
		' finishing task's row gets its final values. lastCompleted then advances so the next
		' refresh picks the following task.
		UpdateProgress()
		lastCompleted = e.Task
	End Sub
End Class
