' Shows hardware details for a DataSource in a collapsible panel. The constructor localizes the
' captions, builds two commands over one stored Boolean flag, and passes OnCommandClicked to the
' source's a method. When that handler runs with a DataSource sender, DoCommand moves onto the UI
' thread, locks the source's j object, fills up to six volume rows through ShowinHardwareInfo and
' hands the same entry to clHardwareAction.SetSeries. Every data lookup calls item.a with
' HARDWARE_INFO_SMART_VALUE, so all shown values come from one entry. Exceptions raised during an
' update are passed to ErrorLogger.c instead of reaching the caller.
Partial Public Class DetailsPanel
    Inherits CollapsiblePanel

    ''' <summary>
    ''' This is the only argument given to item.a anywhere in the panel. It is never assigned here,
    ''' so every lookup asks for the same entry.
    ''' </summary>
    Private ReadOnly HARDWARE_INFO_SMART_VALUE As Integer

    ' The details of the source's first disk, filled on each change of the source.
    Public Sub New(ByVal source As DataSource)
        InitializeComponent()
        ApplyLocalization()
        InitCommands()
        ' The handler is registered last, after captions and commands exist, so an early callback
        ' finds a fully built panel.
        source.a(AddressOf OnCommandClicked)
    End Sub

    #Region "Commands"

    Private Sub InitCommands()
        ' The two fourth arguments read the same stored flag, one negated. At any moment exactly
        ' one of them returns True.
        Dim primaryCommand As CommandItem = New CommandItem("", "", Nothing, Function() FlagStore.a(Of Boolean)("", False))
        Dim secondaryCommand As CommandItem = New CommandItem("", "", Nothing, Function() Not FlagStore.a(Of Boolean)("", False))
        ' Both commands share this delegate, so either one flips the flag. RaiseChanged on both
        ' lets each re-read its now inverted function.
        Dim toggle As Action = Sub()
                                   Dim current As Boolean = FlagStore.a(Of Boolean)("", False)
                                   FlagStore.b(Of Boolean)("", Not current)
                                   primaryCommand.RaiseChanged()
                                   secondaryCommand.RaiseChanged()
                               End Sub
        secondaryCommand.Command = toggle
        primaryCommand.Command = toggle
        Dim commands(2) As CommandItem
        commands(0) = primaryCommand
        commands(1) = secondaryCommand
        MyBase.b = commands
    End Sub

    Private Sub ApplyLocalization()
        ' Several ids recur: 1443 is used for the header, gcInformation and MyBase.c, 1469 for
        ' three labels, and 1470 for both tooltips. Those controls request the same entry.
        Me._headerLabel.Text = Localizator.SG.Tr("", 1443, New Object() {})
        lbHealth.Text = Localizator.SG.Tr("", 1251, New Object() {})
        lbTemperature.Text = Localizator.SG.Tr("", 1402, New Object() {})
        lbFirmware.Text = Localizator.SG.Tr("", 1444, New Object() {})
        lbSerial.Text = Localizator.SG.Tr("", 1404, New Object() {})
        lbModel.Text = Localizator.SG.Tr("", 1445, New Object() {})
        lbManufacturer.Text = Localizator.SG.Tr("", 1446, New Object() {})
        lbPowerOnHours.Text = Localizator.SG.Tr("", 1447, New Object() {})
        lbPowerCycleCount.Text = Localizator.SG.Tr("", 1327, New Object() {})
        lbReadTotal.Text = Localizator.SG.Tr("", 1448, New Object() {})
        lbWriteTotal.Text = Localizator.SG.Tr("", 1449, New Object() {})
        lbReadRate.Text = Localizator.SG.Tr("", 1450, New Object() {})
        lbWriteRate.Text = Localizator.SG.Tr("", 1451, New Object() {})
        lbStatus.Text = Localizator.SG.Tr("", 1452, New Object() {})
        gcInformation.Text = Localizator.SG.Tr("", 1443, New Object() {})
        lbSubsystem.Text = Localizator.SG.Tr("", 1453, New Object() {})
        lbAlignment.Text = Localizator.SG.Tr("", 1454, New Object() {})
        lbCapacity.Text = Localizator.SG.Tr("", 1455, New Object() {})
        lbInterface.Text = Localizator.SG.Tr("", 1456, New Object() {})
        gcPartitions.Text = Localizator.SG.Tr("", 1457, New Object() {})
        lbPresure.Text = Localizator.SG.Tr("", 1458, New Object() {})
        lbReadTime.Text = Localizator.SG.Tr("", 1459, New Object() {})
        lbWriteTime.Text = Localizator.SG.Tr("", 1460, New Object() {})
        lbPartition2.Text = Localizator.SG.Tr("", 1461, New Object() {})
        lbPartition1.Text = Localizator.SG.Tr("", 1462, New Object() {})
        lbPartition0.Text = Localizator.SG.Tr("", 1463, New Object() {})
        lbTrimEx.Text = Localizator.SG.Tr("", 1464, New Object() {})
        lbTrimTime.Text = Localizator.SG.Tr("", 1465, New Object() {})
        gcStatistics.Text = Localizator.SG.Tr("", 1466, New Object() {})
        lbCellSize.Text = Localizator.SG.Tr("", 1467, New Object() {})
        lbFileFragments.Text = Localizator.SG.Tr("", 1468, New Object() {})
        lbActions.Text = Localizator.SG.Tr("", 2558, New Object() {})
        lbLastReading.Text = Localizator.SG.Tr("", 1469, New Object() {})
        lbLastReading.ToolTip = Localizator.SG.Tr("", 1470, New Object() {})
        lbLastWriting.ToolTip = Localizator.SG.Tr("", 1470, New Object() {})
        lbLastAction2.Text = Localizator.SG.Tr("", 1469, New Object() {})
        lbLastAction1.Text = Localizator.SG.Tr("", 1469, New Object() {})
        MyBase.c = Localizator.SG.Tr("", 1443, New Object() {})
    End Sub

    Private Sub OnCommandClicked(ByVal sender As Object, ByVal e As EventArgs)
        ' DirectCast throws InvalidCastException for a sender that is not a DataSource. This runs
        ' outside DoCommand's Try, so that exception reaches the caller.
        DoCommand(DirectCast(sender, DataSource))
    End Sub

    Private Sub DoCommand(ByVal item As DataSource)
        Try
            ' Updates are dropped while the panel is not placed two levels deep, has no handle, or
            ' is disposed. Invoke would fail without a handle.
            If Me.Parent Is Nothing Then Return
            If Me.Parent.Parent Is Nothing Then Return
            If IsHandleCreated = False OrElse IsDisposed Then Return

            If InvokeRequired Then
                ' Invoke blocks the raising thread until the UI thread has re-entered DoCommand
                ' with the same item. There the guards are checked again.
                Invoke(New MethodInvoker(Sub() DoCommand(item)))
                Return
            End If

            ' Locking item.j keeps the rows and the chart reading the source consistently against
            ' any other code holding that lock.
            SyncLock item.j

                ShowinHardwareInfo(item)
                clHardwareAction.SetSeries(item.a(HARDWARE_INFO_SMART_VALUE))

            End SyncLock

        Catch ex As Exception
            ErrorLogger.c(ex)
        End Try
    End Sub

    Private Sub Enable(ByVal item As DataSource, ByVal index As Integer, ByVal lbName As Control, ByVal lbVolume As Control, ByVal lbFileSystem As Control, ByVal lbFragmentation As Control, ByVal lbFree As Control)
        lbName.Enabled = True
        lbVolume.Enabled = True
        lbFileSystem.Enabled = True
        lbFragmentation.Enabled = True
        lbFree.Enabled = True

        ' The caption branch is chosen by partition.f(): 0, 1 and 2 each get their own text, and
        ' any other value falls to the last branch.
        Dim partition = item.a(HARDWARE_INFO_SMART_VALUE).t()(index)

        Dim ftype As String
        If partition.f() = 0 Then
            ftype = Localizator.SG.Tr("_FT0", 1437, New Object() {})
        ElseIf partition.f() = 1 Then
            ftype = Localizator.SG.Tr("_FT1", 1438, New Object() {})
        ElseIf partition.f() = 2 Then
            ftype = Localizator.SG.Tr("_FT2", 1439, New Object() {})
        Else
            ftype = Localizator.SG.Tr("_FT3", 1440, New Object() {})
        End If

        ' A c() value X with type text T becomes "X:\ (T)".
        lbName.Text = String.Format("{0}:\ ({1})", partition.c(), ftype)
        ' The number and its localized suffix are joined with no separator in between.
        lbVolume.Text = String.Concat(partition.a(), Localizator.SG.Tr("GB", 1441, New Object() {}))
        lbFileSystem.Text = String.Concat("", partition.b())
        lbFragmentation.Text = String.Concat(partition.d(), Localizator.SG.Tr("GB", 2553, New Object() {}))
        lbFree.Text = String.Concat(partition.e(), Localizator.SG.Tr("", 1442, New Object() {}))
    End Sub

    Private Sub ShowinHardwareInfo(ByVal item As DataSource)
        ' Row n is filled only when p() has more than n entries, so a source with 2 entries fills
        ' rows 0 and 1. Entries past the sixth are ignored. Rows beyond the count are never
        ' disabled or cleared, so they keep whatever they showed before.
        If item.a(HARDWARE_INFO_SMART_VALUE).p().Length > 0 Then
            Enable(item, 0, lbPartition0, tbTrimEx0, tbTrimTime3)
        End If

        If item.a(HARDWARE_INFO_SMART_VALUE).p().Length > 1 Then
            Enable(item, 1, lbPartition1, tbTrimEx1, tbTrimTime4)
        End If

        If item.a(HARDWARE_INFO_SMART_VALUE).p().Length > 2 Then
            Enable(item, 2, lbPartition2, tbTrimTime1, tbTrimTime5)
        End If

        If item.a(HARDWARE_INFO_SMART_VALUE).p().Length > 3 Then
            Enable(item, 3, lbWriteTime, tbTrimTime2, tbTrimEx2)
        End If

        If item.a(HARDWARE_INFO_SMART_VALUE).p().Length > 4 Then
            Enable(item, 4, lbReadTime, tbTrimEx3, tbTrimEx5)
        End If

        If item.a(HARDWARE_INFO_SMART_VALUE).p().Length > 5 Then
            Enable(item, 5, lbPresure, tbTrimEx4, tbPresure)
        End If
    End Sub

    ''' <summary>
    ''' Five arguments select this overload. It reads from p(), the same array whose length
    ''' ShowinHardwareInfo checked, so the index is always in range.
    ''' </summary>
    Private Sub Enable(ByVal item As DataSource, ByVal index As Integer, ByVal lbVolume As Control, ByVal tbVolumeUsed As Control, ByVal tbVolumeFree As Control)
        lbVolume.Enabled = True
        tbVolumeUsed.Enabled = True
        tbVolumeFree.Enabled = True

        ' A b() value X is shown as "X:\". The second box shows c() as is.
        tbVolumeUsed.Text = String.Format("{0}:\", item.a(HARDWARE_INFO_SMART_VALUE).p()(index).b())
        tbVolumeFree.Text = String.Format("{0}", item.a(HARDWARE_INFO_SMART_VALUE).p()(index).c())

    End Sub

    #End Region

End Class
