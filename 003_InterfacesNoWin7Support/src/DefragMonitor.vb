' Runs a queue of defragmentation tasks on a thread-pool thread through the inherited
' DefragWrapper engine and re-publishes its callbacks as .NET events. StartTasks stores the task
' array, sets the running flag and queues Do_thread, which calls MyBase.Start for each task in
' order and raises TaskStarted and TaskCompleted around each one, then DefragDone. StopDefrag
' clears the running flag, which ends the loop once the current task returns. The overridden On*
' hooks cache the latest DefragData and item path for the CurrentData and CurrentPath properties
' before raising the matching event.
Imports HDDObserver.Implementation.DF

Public Class DefragMonitor
    Inherits DefragWrapper

#Region "Fields"
    Private m_Data As DefragData
    Private m_Item As String
    Private m_Working As Boolean
    Private Shared m_instance As DefragMonitor
    Private m_Tasks As DefragTask()
#End Region

#Region "Static"
    ''' <summary>
    ''' Lazily creates one shared instance on first access; every caller after that gets the same
    ''' object.
    ''' </summary>
    Public Shared ReadOnly Property [Instance]() As DefragMonitor
        Get
            If m_instance Is Nothing Then
                m_instance = New DefragMonitor()
            End If
            Return m_instance
        End Get
    End Property
#End Region

#Region "Public"
    Public Event TaskStarted As EventHandler(Of TaskEventArgs)
    Public Event TaskCompleted As EventHandler(Of TaskEventArgs)

    Public Property Tasks As DefragTask()
        Get
            Return m_Tasks
        End Get
        Private Set(value As DefragTask())
            m_Tasks = value
        End Set
    End Property

    Property StopRequested As Boolean

    Public ReadOnly Property CurrentData As DefragData
        Get
            Return m_Data
        End Get
    End Property

    Public ReadOnly Property CurrentPath As String
        Get
            Return m_Item
        End Get
    End Property

    Public ReadOnly Property IsRunning As Boolean
        Get
            Return m_Working
        End Get
    End Property

    Public Event DefragDone As EventHandler


    ''' <summary>
    ''' Clears StopRequested before anything else, so a new request cancels an earlier stop request
    ''' even when it is then ignored.
    ''' </summary>
    Public Sub StartTasks(ParamArray arr As DefragTask())
        Me.StopRequested = False
        ' While a run is active, the new tasks replace it only if the current first task is in
        ' RunState.Idle: that run is stopped with blocking and the call repeats with the new
        ' array. Otherwise the request is dropped.
        If IsRunning Then
            If Tasks IsNot Nothing Then
                If Tasks.Length > 0 Then
                    If Tasks(0).Mode = RunState.Idle Then
                        Me.StopDefrag(True)
                        StartTasks(arr)
                    End If
                End If
            End If
            Return
        End If

        ' Clears the cached item and data so that CurrentPath and CurrentData report nothing until
        ' the new run's callbacks arrive.
        m_Item = Nothing
        m_Data = Nothing
        Me.Tasks = arr
        m_Working = True
        System.Threading.ThreadPool.QueueUserWorkItem(AddressOf Do_thread)
    End Sub

    ''' <summary>
    ''' Runs on the thread-pool thread, so TaskStarted, TaskCompleted and DefragDone are raised off
    ''' the UI thread and handlers that touch controls must marshal their calls.
    ''' </summary>
    Private Sub Do_thread(state As Object)

        For Each defrag In Me.Tasks
            RaiseEvent TaskStarted(Me, New TaskEventArgs(defrag))
            MyBase.Start(defrag.Path, defrag.Mode, defrag.Percent, defrag.Weight)
            RaiseEvent TaskCompleted(Me, New TaskEventArgs(defrag))
            ' m_Working is cleared only by StopDefrag, so a stop ends the loop after the running
            ' task returns, and the remaining tasks are skipped.
            If Not Me.m_Working Then Exit For
        Next
        m_Working = False
        m_Item = Nothing
        m_Data = Nothing
        RaiseEvent DefragDone(Me, System.EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' Sets StopRequested even when nothing is running, then returns early so that MyBase.Stop is
    ''' called only for an active run.
    ''' </summary>
    Public Sub StopDefrag(Blocking As Boolean)
        Me.StopRequested = True
        If Me.m_Working = False Then
            Return
        End If
        m_Working = False
        MyBase.Stop(Blocking)
    End Sub
#End Region

#Region "Protected"

    Public Event ClearScreen As EventHandler(Of ClearScreenEventArgs)
    Protected Overrides Sub OnClearScreen(message As String, list() As Object)

        RaiseEvent ClearScreen(Me, New ClearScreenEventArgs(message))
    End Sub

    Public Event ShowStatus As EventHandler(Of ShowStatusEventArgs)
    Protected Overrides Sub OnShowStatus(data As DefragData)
        m_Data = data
        RaiseEvent ShowStatus(Me, New ShowStatusEventArgs(data))
    End Sub

    Public Event ShowDebug As EventHandler(Of ShowDebugEventArgs)
    Protected Overrides Sub OnShowDebug(level As Integer, item As DefragItem, message As String, list() As Object)
        ' Records the path of each item reported by debug output, so CurrentPath follows the
        ' engine's progress.
        m_Item = item.Path
        RaiseEvent ShowDebug(Me, New ShowDebugEventArgs(level, item, message))
    End Sub

    Public Event DrawCluster As EventHandler(Of DrawClusterEventArgs)
    Protected Overrides Sub OnDrawCluster(clusterStart As ULong, clusterEnd As ULong, Color As Integer)
        RaiseEvent DrawCluster(Me, New DrawClusterEventArgs(clusterStart, clusterEnd, CType(Color, Alignment)))
    End Sub

    Public Event Analyze As EventHandler(Of ShowAnalyzeEventArgs)
    Protected Overrides Sub OnShowAnalyze(data As DefragData, item As DefragItem)
        ' Keeps only the first analysis snapshot of a run, while OnShowStatus overwrites m_Data on
        ' every status update.
        If Me.m_Data Is Nothing Then
            Me.m_Data = data
        End If
        m_Item = item.Path
        RaiseEvent Analyze(Me, New ShowAnalyzeEventArgs(data, item))
    End Sub

    Public Event ShowMove As EventHandler(Of ShowMoveEventArgs)
    ''' <summary>
    ''' fromVcn is not passed on; subscribers get only the cluster count and the two locations.
    ''' </summary>
    Protected Overrides Sub OnShowMove(item As String, clusters As ULong, fromLocation As ULong, toLocation As ULong, fromVcn As ULong)
        m_Item = item
        RaiseEvent ShowMove(Me, New ShowMoveEventArgs(clusters, fromLocation, toLocation))
    End Sub
#End Region
End Class

Public Class TaskEventArgs
    Inherits EventArgs

    Public Task As DefragTask
    Public Sub New(ByVal D As DefragTask)
        Task = D
    End Sub
End Class

''' <summary>
''' Describes one engine run: the path, the RunState mode, the Weight and the Percent, all passed
''' unchanged to DefragWrapper.Start.
''' </summary>
Public Class DefragTask
    Public Weight As Double
    Public Mode As RunState
    Public Path As String
    ''' <summary>
    ''' Used when a task is built with the three-argument constructor, which leaves Percent at 100.
    ''' </summary>
    Public Percent As Integer = 100
    Public Sub New(ByVal P As String, ByVal Param As RunState, ByVal Clu As Double)
        Path = P
        Mode = Param
        Weight = Clu
    End Sub
    Public Sub New(ByVal P As String, ByVal Param As RunState, ByVal Clu As Double, ByVal Pl As Integer)
        Path = P
        Mode = Param
        Weight = Clu
        Percent = Pl
    End Sub
End Class
