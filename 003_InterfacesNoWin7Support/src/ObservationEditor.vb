' Shows one observation from a DataSource in a collapsible panel. The constructor translates the
' labels, copies the observation's values into text controls, fills the planned and result
' section, and adds one ObservationItemView per item. It then registers OnSourceChanged with the
' source. On each change, only the planned and result section is refreshed, on the UI thread,
' while holding the lock object the source supplies.
Imports DevExpress.Utils

Public Class ObservationEditor
    Inherits CollapsiblePanel

    ''' <summary>
    ''' Position of the shown observation in the source, kept so each change notification re-reads
    ''' the same slot.
    ''' </summary>
    Private ReadOnly _observationIndex As Integer

    Public Sub New(ByVal source As DataSource, ByVal index As Integer)
        InitializeComponent()
        AppTranslation()

        Me.IsBusy = True

        _observationIndex = index

        Dim current As Observation = source.e(index)

        Me.c = current.a()

        Me.g_machine.Text = current.a()
        Me.g_created.Text = current.b()
        Me.g_user.Text = current.c()
        Me.g_commit_data.Text = current.n()
        Me.g_commit_duration.Text = current.o()
        Me.g_commit_succes.Text = String.Concat(current.d(), StringDecryptor.DecodeString("", 3))
        Me.g_commit_result.Text = current.e()
        Me.g_commit_result_application.Text = String.Concat(current.f(), Localizator.SG.Tr(StringDecryptor.DecodeString("", 7), 1400))

        ' The constructor and OnSourceChanged both fill this section through the same method, so
        ' the first display and later refreshes follow the same rules.
        AddPlannedInformation(source.j, current)

        Dim item As Observation.ObservationItem
        ' Child views are added in the order the item sequence yields them; they are not rebuilt
        ' on later changes.
        For Each item In current.g()
            g_tasks.Controls.Add(New ObservationItemView(item))
        Next
        ' OnSourceChanged is handed over last, after every control already holds its first value.
        source.a(New EventHandler(AddressOf OnSourceChanged))
    End Sub

    ''' <summary>
    ''' Each caption comes from Localizator.SG.Tr with a numeric key; this runs before any data is
    ''' copied in.
    ''' </summary>
    Private Sub AppTranslation()
        g_machine_label.Text = Localizator.SG.Tr(StringDecryptor.DecodeString("", 6), 1251)
        g_created_label.Text = Localizator.SG.Tr(StringDecryptor.DecodeString("", 6), 1402)
        g_state_label.Text = Localizator.SG.Tr(StringDecryptor.DecodeString("", 3), 1403)
        g_user_label.Text = Localizator.SG.Tr(StringDecryptor.DecodeString("", 2), 1404)
        g_commit_data_label.Text = Localizator.SG.Tr(StringDecryptor.DecodeString("", 6), 1405)
        g_commit_duration_label.Text = Localizator.SG.Tr(StringDecryptor.DecodeString("", 3), 1406)
        g_planned_succes_label.Text = Localizator.SG.Tr(StringDecryptor.DecodeString("", 7), 1384)
        g_planned_succes_celcius_label.Text = Localizator.SG.Tr(StringDecryptor.DecodeString("", 6), 1383)
        g_planned_succes_farenheit_label.Text = Localizator.SG.Tr(StringDecryptor.DecodeString("", 1), 1382)
        g_planned_group.Text = Localizator.SG.Tr(StringDecryptor.DecodeString("", 2), 1407)
        g_commit_group.Text = Localizator.SG.Tr(StringDecryptor.DecodeString("", 7), 1382)
        g_commit_succes_label.Text = Localizator.SG.Tr(StringDecryptor.DecodeString("", 8), 1408)
        g_commit_result_label.Text = Localizator.SG.Tr(StringDecryptor.DecodeString("", 7), 2554)
        g_commit_result_label_application.Text = Localizator.SG.Tr(StringDecryptor.DecodeString("", 3), 1303)
        g_result_group.Text = Localizator.SG.Tr(StringDecryptor.DecodeString("", 3), 1390)
        g_result_value_label.Text = Localizator.SG.Tr(StringDecryptor.DecodeString("", 3), 1409)
        g_result_time_label.Text = Localizator.SG.Tr(StringDecryptor.DecodeString("", 0), 1410)
    End Sub

    ''' <summary>
    ''' Returns early while the panel is not nested at least two parents deep, has no window handle
    ''' or is disposed, because Invoke needs a live handle.
    ''' </summary>
    Private Sub OnSourceChanged(ByVal sender As Object, ByVal args As EventArgs)
        If Me.Parent Is Nothing OrElse Me.Parent.Parent Is Nothing Then Return
        Dim changedSource As DataSource = DirectCast(sender, DataSource)

        If Not Me.IsHandleCreated OrElse Me.IsDisposed Then
            Return
        End If
        ' Notifications may arrive on a worker thread; Invoke runs the refresh on the UI thread
        ' and waits for it to finish.
        If Me.InvokeRequired Then

            Me.Invoke( _
                New System.Windows.Forms.MethodInvoker( _
                    Sub() AddPlannedInformation(changedSource.j, changedSource.e(_observationIndex))))
        Else
            AddPlannedInformation(changedSource.j, changedSource.e(_observationIndex))
        End If
    End Sub

    ''' <summary>
    ''' All reads of data happen inside the lock, so other code locking the same object cannot
    ''' interleave with them.
    ''' </summary>
    Private Sub AddPlannedInformation(ByVal lockObject As Object, ByVal data As Observation)
        SyncLock lockObject
            ' The value of data.h() is used as an index into data.g(); anything outside 0 to
            ' Length minus 1 disables g_state instead of throwing.
            If data.h() < 0 Then
                Me.g_state.Enabled = False

            ElseIf data.h() >= data.g().Length Then
                Me.g_state.Enabled = False
            Else
                Me.g_state.Text = data.g()(data.h()).a()
            End If
            ' Only positive values are shown, each formatted together with its Fahrenheit
            ' conversion; zero or less disables the control.
            If data.i() > 0.0F Then
                Me.g_planned_succes.Text = String.Format(StringDecryptor.DecodeString("", 3), data.i(), ToFahrenheit(data.i()))
            Else
                Me.g_planned_succes.Enabled = False
            End If
            If data.j() > 0.0F Then
                Me.g_planned_succes_celcius.Text = String.Format(StringDecryptor.DecodeString("", 1), data.j(), ToFahrenheit(data.j()))
            Else
                Me.g_planned_succes_celcius.Enabled = False
            End If
            If data.k() > 0.0F Then
                Me.g_planned_succes_farenheit.Text = String.Format(StringDecryptor.DecodeString("", 0), data.k(), ToFahrenheit(data.k()))
            Else
                Me.g_planned_succes_farenheit.Enabled = False
            End If

            ' A value of -1 means there is nothing to show, so the control is disabled instead.
            If data.l() <> -1 Then
                Me.g_result_time.Text = String.Concat(data.l(), Localizator.SG.Tr(StringDecryptor.DecodeString("", 6), 1401))
            Else
                Me.g_result_time.Enabled = False
            End If

            If data.m() <> -1 Then
                Me.g_result_value.Text = data.m().ToString()
            Else
                Me.g_result_value.Enabled = False
            End If
        End SyncLock
    End Sub

    ''' <summary>
    ''' Converts Celsius by multiplying by 9/5 and adding 32 in Double, then narrows the result to
    ''' Single; for example, 37 gives 37 * 9 / 5 + 32 = 98.6.
    ''' </summary>
    Private Function ToFahrenheit(ByVal value As Single) As Single
        Return CSng(value * 9.0 / 5.0 + 32.0)
    End Function

End Class
