Imports System.IO

' The licence and alert parts of the main window: the About menu item (the about box opens the activation dialog), the reminders
' page that BackgroundChecker's alerts reach through AddNotifications/DeleteNotification, an alert's action
' opening the page of the type it names, and the background checks running while the window is open.
Partial Class TeaForm
    Private Shared _reminders As ReminderPanel

    ' The keys of the reminders the user hid, kept between runs.
    Public Shared ReadOnly Property DismissedAlertsFile As String
        Get
            Return Path.Combine(FlagStore.DataFolder, "dismissed-alerts.txt")
        End Get
    End Property

    Private Sub AddAlertPages()
        AddMenuItem("About...", AddressOf ShowAbout)
        _reminders = New ReminderPanel()
        If File.Exists(DismissedAlertsFile) Then _reminders.LoadDismissed(DismissedAlertsFile)
        AddPage("Reminders", _reminders)
        AddHandler BackgroundChecker.TypeRequested, AddressOf BackgroundChecker_TypeRequested
        AddHandler Load, AddressOf StartChecks
        AddHandler FormClosed, AddressOf StopChecks
        AddHandler Disposed, Sub() RemoveHandler BackgroundChecker.TypeRequested, AddressOf BackgroundChecker_TypeRequested
    End Sub

    Public Shared Sub AddNotifications(item As AlertItem)
        OnReminders(Sub(panel) panel.QueueItem(item))
    End Sub

    Public Shared Sub DeleteNotification(key As String)
        OnReminders(Sub(panel) panel.DismissKey(key))
    End Sub

    ' Runs a change of the reminder panel on the window's thread (the background checks call from their own).
    Private Shared Sub OnReminders(change As Action(Of ReminderPanel))
        Dim panel As ReminderPanel = _reminders
        If panel Is Nothing OrElse panel.IsDisposed Then Return
        If panel.InvokeRequired Then
            panel.BeginInvoke(New MethodInvoker(Sub() change(panel)))
        Else
            change(panel)
        End If
    End Sub

    Private Sub ShowAbout()
        Using about As New AboutForm()
            about.ShowDialog(Me)
        End Using
    End Sub

    Private Sub BackgroundChecker_TypeRequested(sender As Object, e As EventArgs)
        If InvokeRequired Then
            BeginInvoke(New MethodInvoker(Sub() ShowPageOf(DirectCast(sender, Type))))
        Else
            ShowPageOf(DirectCast(sender, Type))
        End If
    End Sub

    Private Sub StartChecks(sender As Object, e As EventArgs)
        ' The reminders take alerts from the checker's thread once their window handle exists.
        Dim handle As IntPtr = _reminders.Handle
        BackgroundChecker.Start()
    End Sub

    Private Sub StopChecks(sender As Object, e As FormClosedEventArgs)
        BackgroundChecker.Stop()
        _reminders.SaveDismissed(DismissedAlertsFile)
    End Sub
End Class
