' Shows alert items as a vertical stack of MessageBar controls under a show-hidden button. Items
' come in through QueueItem and wait in pendingItems until the window handle exists; ProcessQueue
' then moves each one into activeItems on the UI thread, replacing any item that has the same a
' key. Every change ends in RefreshItems, which filters the lists, brings the bar controls in line
' with activeItems, lays them out and raises ContentsChanged. Keys in dismissedKeys move matching
' items into hiddenItems, and LoadDismissed and SaveDismissed keep those keys in a text file, one
' per line.
Imports System.IO

Public Class ReminderPanel
    Implements IAlertPanel

    Public Event ContentsChanged As EventHandler

    Private dismissedKeys As List(Of String)
    Private hiddenItems As List(Of AlertItem)
    Private activeItems As List(Of AlertItem)
    Private pendingItems As List(Of AlertItem)

    Public Sub New()
        InitializeComponent()
        ' The button is placed 10 pixels from the right edge, using the panel width at
        ' construction time.
        btnShowHidden.Location = New Point(Me.Width - 10 - btnShowHidden.Width, 2)
        activeItems = New List(Of AlertItem)()
        hiddenItems = New List(Of AlertItem)()
        dismissedKeys = New List(Of String)()
        pendingItems = New List(Of AlertItem)()
        ' All lists are empty at this point, so the show-hidden button starts disabled.
        UpdateButtonState()
        ' Items queued before the handle exists are only processed when this event fires.
        AddHandler Me.HandleCreated, AddressOf ReminderPanel_HandleCreated
        RefreshButtonText()
    End Sub

    Public Sub RefreshButtonText()
        btnShowHidden.Text = Localizator.SG.Tr(StringDecryptor.DecodeString("", 2), 1853, New Object() {})
    End Sub

    Public Shadows Sub RecreateHandle()
        MyBase.RecreateHandle()
    End Sub

    Public Sub UpdateButtonState()
        btnShowHidden.Enabled = hiddenItems.Count > 0
    End Sub

    ''' <summary>
    ''' With no keys left, MergeAndFilter moves nothing into hiddenItems, so every hidden item that
    ''' has not expired returns to the stack.
    ''' </summary>
    Public Sub ClearDismissedKeys()
        dismissedKeys.Clear()
        RefreshItems(True)
    End Sub

    ''' <summary>
    ''' Until the handle is created the item only waits in pendingItems; ReminderPanel_HandleCreated
    ''' processes it later.
    ''' </summary>
    Public Sub QueueItem(item As AlertItem)
        pendingItems.Add(item)
        If Me.IsHandleCreated Then
            Try
                ProcessQueue()
            Catch ex As Exception
                ErrorLogger.a(ex)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Unlike MarkDismissed, this drops every item with the key from both lists, so it does not
    ''' come back when the dismissed keys are cleared.
    ''' </summary>
    Public Sub DismissKey(key As String)
        Me.RemoveByKey(key, True)
    End Sub

    Public Sub ClearActive()
        activeItems.Clear()
        RefreshItems(True)
    End Sub

    ''' <summary>
    ''' The key is added without a duplicate check; Contains still matches, but SaveDismissed writes
    ''' each copy.
    ''' </summary>
    Public Sub MarkDismissed(key As String)
        dismissedKeys.Add(key)
        Me.RefreshItems(True)
    End Sub

    ''' <summary>
    ''' The index only advances when nothing was removed, so adjacent matches are not skipped:
    ''' removing x from [x, x, y] removes index 0 twice, then y sits at index 0 and the loop ends at
    ''' index 1. pendingItems and dismissedKeys are left alone.
    ''' </summary>
    Public Sub RemoveByKey(key As String, refresh As Boolean)
        Dim index As Integer = 0
        While index < activeItems.Count
            If activeItems(index).a = key Then
                activeItems.RemoveAt(index)
            Else
                index += 1
            End If
        End While
        index = 0
        While index < hiddenItems.Count
            If hiddenItems(index).a = key Then
                hiddenItems.RemoveAt(index)
            Else
                index += 1
            End If
        End While
        If refresh Then
            Me.RefreshItems(True)
        End If
    End Sub

    ''' <summary>
    ''' Reading stops at the end of the file or at the first empty or whitespace-only line, and
    ''' later lines are ignored. Keys are stored untrimmed and added to the existing ones. No
    ''' refresh follows. On an error, keys read before it stay in the list.
    ''' </summary>
    Public Sub LoadDismissed(path As String)
        Try
            Using reader As New StreamReader(path)
                Dim line As String = reader.ReadLine()
                While line IsNot Nothing AndAlso line.Trim().Length > 0
                    dismissedKeys.Add(line)
                    line = reader.ReadLine()
                End While
            End Using
        Catch ex As Exception
            ErrorLogger.a(ex)
        End Try
    End Sub

    Public Sub SaveDismissed(path As String)
        Try
            ' False opens the file for overwrite, so the file then holds exactly the current keys.
            Using writer As New StreamWriter(path, False)
                For Each key As String In dismissedKeys
                    writer.WriteLine(key)
                Next
            End Using
        Catch ex As Exception
            ErrorLogger.a(ex)
        End Try
    End Sub

    Private Sub ReminderPanel_HandleCreated(sender As Object, e As EventArgs)
        ProcessQueue()
    End Sub

    ''' <summary>
    ''' Items are taken from the front, in arrival order. Each one first clears any item with the
    ''' same key from both lists without refreshing, so a re-queued key replaces the older item. If
    ''' an exception escapes, the unprocessed items stay in pendingItems for the next QueueItem
    ''' call.
    ''' </summary>
    Private Sub ProcessQueue()
        Try
            If Me.InvokeRequired Then
                Me.Invoke(New MethodInvoker(AddressOf ProcessQueue))
                Return
            End If
            While pendingItems.Count > 0
                Dim item As AlertItem = pendingItems(0)
                RemoveByKey(item.a, False)
                If Not IsActive(item) Then
                    activeItems.Add(item)
                    RefreshItems(True)
                End If
                pendingItems.Remove(item)
            End While
        Catch ex As Exception
            ErrorLogger.b(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Order matters: the lists are filtered and sorted before RemoveStaleControls and
    ''' AddMissingBars compare them with the controls, and layout is suspended while bars are added
    ''' and moved. This method only ever enables the button; disabling happens in UpdateButtonState
    ''' and btnShowHidden_Click.
    ''' </summary>
    Private Sub RefreshItems(sort As Boolean)
        If Me.InvokeRequired Then
            Me.Invoke(New MethodInvoker(Sub() RefreshItems(sort)))
            Return
        End If
        If activeItems.Count > 0 OrElse hiddenItems.Count > 0 Then
            MergeAndFilter()
        End If
        Try
            Me.SuspendLayout()
            If activeItems.Count > 0 OrElse hiddenItems.Count > 0 Then
                MergeAndFilter()
            End If
            If sort Then
                activeItems.Sort(New ItemComparer())
            End If
            RemoveStaleControls()
            AddMissingBars()
            LayoutBars()
        Finally
            Me.ResumeLayout()
        End Try
        If hiddenItems.Count > 0 Then
            btnShowHidden.Enabled = True
        End If
        OnContentsChanged()
    End Sub

    Public ReadOnly Property ActiveCount As Integer
        Get
            Return activeItems.Count
        End Get
    End Property

    Public Sub OnContentsChanged()
        RaiseEvent ContentsChanged(Me, EventArgs.Empty)
    End Sub

    Public Sub RemoveStaleControls()
        ' The controls are copied with ToList because removing from Me.Controls while enumerating
        ' it directly would break the loop. Controls that are not MessageBar controls, such as
        ' btnShowHidden, are kept.
        For Each ctrl As Control In Me.Controls.OfType(Of Control)().ToList()
            Dim bar As MessageBar = TryCast(ctrl, MessageBar)
            If bar IsNot Nothing Then
                Dim found As Boolean = False
                For Each item As AlertItem In activeItems
                    If item.a = bar.a.a Then
                        found = True
                        Exit For
                    End If
                Next
                ' This also removes bars whose items have just moved into hiddenItems.
                If Not found Then
                    Me.Controls.Remove(ctrl)
                End If
            End If
        Next
    End Sub

    Private Sub AddMissingBars()
        Try
            For Each item As AlertItem In activeItems
                If Not HasBarFor(item) Then
                    ' CloseClicked hides the item through MarkDismissed, and ActionInvoked removes
                    ' it through DismissKey.
                    Dim bar As New MessageBar(item)
                    AddHandler bar.CloseClicked, AddressOf Bar_Hidden
                    AddHandler bar.ActionInvoked, AddressOf Bar_Closed
                    bar.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
                    Me.Controls.Add(bar)
                End If
            Next
        Catch ex As Exception
            ' Bars added before a failure stay in the panel.
            ErrorLogger.c(ex)
        End Try
    End Sub

    Private Sub Bar_Closed(sender As Object, e As EventArgs)
        Me.DismissKey(DirectCast(sender, MessageBar).a.a)
    End Sub

    Private Sub Bar_Hidden(sender As Object, e As EventArgs)
        MarkDismissed(DirectCast(sender, MessageBar).a.a)
    End Sub

    ''' <summary>
    ''' Bars are stacked in Me.Controls order, so a newly added bar goes below the existing ones
    ''' whatever the sort order. For example, with a 23 pixel button the first bar sits at y 28, the
    ''' next at 93 (28 + 60 + 5).
    ''' </summary>
    Private Sub LayoutBars()
        Dim top As Integer = 5 + btnShowHidden.Height
        For Each ctrl As Control In Me.Controls
            Dim bar As MessageBar = TryCast(ctrl, MessageBar)
            If bar IsNot Nothing Then
                ctrl.Width = Me.ClientSize.Width - 15
                ctrl.Height = 60
                ctrl.Location = New Point(5, top)
                top += ctrl.Height + 5
            End If
        Next
    End Sub

    Private Function HasBarFor(item As AlertItem) As Boolean
        For Each ctrl As Control In Me.Controls
            Dim bar As MessageBar = TryCast(ctrl, MessageBar)
            If bar IsNot Nothing AndAlso bar.a.a = item.a Then
                Return True
            End If
        Next
        Return False
    End Function

    Private Function IsActive(item As AlertItem) As Boolean
        For Each active As AlertItem In activeItems
            If active.a = item.a Then
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Hidden items are merged back first, so expired hidden items are dropped too. An item leaves
    ''' the stack only when its i value is earlier than DateTime.Now. A dismissed key hides only
    ''' items whose h is True; the others stay visible.
    ''' </summary>
    Private Sub MergeAndFilter()
        For Each item As AlertItem In hiddenItems
            activeItems.Add(item)
        Next
        hiddenItems.Clear()
        Dim index As Integer = 0
        While index < activeItems.Count
            If activeItems(index).i < DateTime.Now Then
                activeItems.RemoveAt(index)
            Else
                index += 1
            End If
        End While
        For Each item As AlertItem In activeItems
            If dismissedKeys.Contains(item.a) AndAlso item.h Then
                hiddenItems.Add(item)
            End If
        Next
        For Each item As AlertItem In hiddenItems
            activeItems.Remove(item)
        Next
    End Sub

    Private Sub btnShowHidden_Click(sender As Object, e As EventArgs)
        ClearDismissedKeys()
        ' ClearDismissedKeys has just emptied hiddenItems, so RefreshItems did not enable the
        ' button again.
        btnShowHidden.Enabled = False
    End Sub

End Class
