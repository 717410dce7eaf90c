' Runs periodic health checks on a background thread and turns their results into notifications in
' TeaForm. Start launches a lowest-priority loop that calls CheckAll at once and then every five
' minutes until the shared running flag is cleared by Stop. CheckAll runs an update check, then
' the tweak-date, operating-system and junk-file checks. Each check either posts an AlertItem or
' deletes its notification. Alert actions raise TypeRequested with a page type as the sender so a
' listener can navigate, or start maintenance, which re-runs CheckAll afterwards.
Imports System.Threading
Imports System.IO
Imports System.Windows.Forms
Imports Interfaces
Imports Microsoft.Win32

Public Module BackgroundChecker
    Public Sub Start()
        Dim workerThread As Thread
        ' IsBackground lets the process exit without waiting for this thread, and the lowest
        ' priority keeps the directory scans from competing with the UI.
        Dim newThread As Thread = New Thread(AddressOf CheckLoop)
        newThread.IsBackground = True
        newThread.Priority = ThreadPriority.Lowest
        workerThread = newThread
        workerThread.Start()
    End Sub

    Private Sub CheckLoop(ByVal state As Object)
        ' running is only tested between rounds, so after Stop the thread can stay in its 300000
        ' ms (five minute) sleep before it exits.
        While running
            CheckAll()
            Thread.Sleep(300000)
        End While
    End Sub

    Public Sub [Stop]()
        ' Only clears the flag and neither wakes nor joins the thread; because running is never
        ' set back to True, a later Start creates a thread that exits without checking.
        running = False
    End Sub

    Private Sub CheckAll()
        ' The update check and CheckOperatingSystem have no handler of their own, so an exception
        ' from either skips the checks after it for this round and is sent to ErrorLogger.Report.
        Try
            Dim checker As UpdateChecker = New UpdateChecker(StringDecryptor.DecodeString("", 8), LicenseActivator.IsLicensed, StringDecryptor.DecodeString("", 6), StringDecryptor.DecodeString("", 4), Theme.ProductVersion, StringDecryptor.DecodeString("", 5))
            checker.Check()
            CheckTweakDate()
            CheckOperatingSystem()
            CheckJunkFiles()
        Catch ex As Exception
            ErrorLogger.Report(ex)
        End Try
    End Sub

    Private Sub AddTweaksNotification()
        TeaForm.AddNotifications(New AlertItem(StringDecryptor.DecodeString("", 4), AlertKind.Maintenance, StringDecryptor.DecodeString("", 4), StringDecryptor.DecodeString("", 6), StringDecryptor.DecodeString("", 6), New MethodInvoker(AddressOf OpenTweaksPage)))
    End Sub

    Private Sub OpenTweaksPage()
        OnTypeRequested(GetType(TweaksPage))
    End Sub

    Private Sub CheckJunkFiles()
        Try
            Dim path As String
            Dim directory As DirectoryInfo
            Dim totalSize As Long
            ' The user setting disables the whole scan, leaving any earlier notification in place.
            If Not BooleanSetting.IsEnabled(StringDecryptor.DecodeString("", 4)) Then
                Return
            End If
            ' Registry.GetValue returns Nothing when the key is absent, and a DirectoryInfo built
            ' from that throws, so the scan stops in the outer handler without changing
            ' notifications.
            path = CStr(Registry.GetValue(StringDecryptor.DecodeString("", 1), StringDecryptor.DecodeString("", 4), StringDecryptor.DecodeString("", 1)))
            directory = New DirectoryInfo(path)
            totalSize = GetDirectorySize(directory)
            Dim tempPath As String = Environment.GetEnvironmentVariable(StringDecryptor.DecodeString("", 8)) & StringDecryptor.DecodeString("", 3)
            directory = New DirectoryInfo(tempPath)
            totalSize += GetDirectorySize(directory)
            Dim otherPath As String = CStr(Registry.GetValue(StringDecryptor.DecodeString("", 5), StringDecryptor.DecodeString("", 2), StringDecryptor.DecodeString("", 5)))
            directory = New DirectoryInfo(otherPath)
            totalSize += GetDirectorySize(directory)
            ' Integer division turns bytes into whole megabytes, truncating, so 100.9 MB becomes
            ' 100 and does not pass the strict greater-than-100 test.
            totalSize \= 1048576L
            If totalSize > 100L Then
                TeaForm.AddNotifications(New AlertItem(StringDecryptor.DecodeString("", 4), AlertKind.Maintenance, String.Format(Localizator.SG.Tr(StringDecryptor.DecodeString("", 2), 1854), totalSize), Localizator.SG.Tr(StringDecryptor.DecodeString("", 4), 1855), Localizator.SG.Tr(StringDecryptor.DecodeString("", 7), 1856), New MethodInvoker(AddressOf OpenTweaksPageForCleanup)))
            Else
                ' Below the threshold the notification is removed, so it disappears once the junk
                ' has been cleaned.
                TeaForm.DeleteNotification(StringDecryptor.DecodeString("", 8))
            End If
        Catch ex As Exception
            ErrorLogger.Log(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Sums file lengths recursively, and a folder that does not exist counts as zero.
    ''' </summary>
    Private Function GetDirectorySize(ByVal directory As DirectoryInfo) As Long
        Dim size As Long
        Dim files As FileInfo()
        Dim subDirectories As DirectoryInfo()
        Try
            If Not directory.Exists Then
                Return 0L
            End If
            size = 0L
            files = directory.GetFiles()
            For Each file As FileInfo In files
                size += file.Length
                ' Sleep(0) yields the rest of the time slice after each file so a large tree does
                ' not hog the CPU.
                Thread.Sleep(0)
            Next
            subDirectories = directory.GetDirectories()
            For Each subDirectory As DirectoryInfo In subDirectories
                size += GetDirectorySize(subDirectory)
            Next
            Return size
        Catch ex As Exception
            ErrorLogger.Log(ex)
            Return 0L
        End Try
    End Function

    Private Sub CheckOperatingSystem()
        If Not Theme.ShowOsWarnings Then
            Return
        End If
        ' Vista, Windows 7 and 8 count as supported. IsOnVista is only updated when OS warnings
        ' are enabled, so with them off it keeps its previous value.
        Dim isSupported As Boolean = OsVersion.IsVista() OrElse OsVersion.IsWindows7() OrElse OsVersion.IsWindows8()
        VistaOnlyAttribute.IsOnVista = isSupported
        If isSupported OrElse FlagStore.GetValue(Of Boolean)(StringDecryptor.DecodeString("", 8), False) Then
            Return
        End If
        ' Unlike the other alerts this warning has no action delegate, and the flag below is
        ' written only after it has been posted.
        TeaForm.AddNotifications(New AlertItem(StringDecryptor.DecodeString("", 7), AlertKind.Warning, Localizator.SG.Tr(StringDecryptor.DecodeString("", 0), 1009), String.Format(Localizator.SG.Tr(Localizator.SG.Tr(StringDecryptor.DecodeString("", 1), 1857), 1857), OsVersion.GetName(), StringDecryptor.DecodeString("", 3))))
        FlagStore.SetValue(Of Boolean)(StringDecryptor.DecodeString("", 2), True)
    End Sub

    Private Sub CheckMaintenanceDate()
        Try
            ' A missing date defaults to DateTime.MinValue, so the first run always alerts; a date
            ' ten days old leaves four days and deletes the notification.
            If FlagStore.GetValue(Of DateTime)(StringDecryptor.DecodeString("", 3), DateTime.MinValue).AddDays(14.0) <= DateTime.Now Then
                TeaForm.AddNotifications(New AlertItem(StringDecryptor.DecodeString("", 2), AlertKind.Maintenance, Localizator.SG.Tr(Localizator.SG.Tr(StringDecryptor.DecodeString("", 6), 1859), 1859), Localizator.SG.Tr(StringDecryptor.DecodeString("", 7), 1860), Localizator.SG.Tr(Localizator.SG.Tr(StringDecryptor.DecodeString("", 0), 1861), 1861), New MethodInvoker(AddressOf OfferMaintenance)))
            Else
                TeaForm.DeleteNotification(StringDecryptor.DecodeString("", 4))
            End If
        Catch ex As Exception
            ErrorLogger.Log(ex)
            ' When reading the date fails, the maintenance alert is still posted, not suppressed.
            TeaForm.AddNotifications(New AlertItem(StringDecryptor.DecodeString("", 7), AlertKind.Maintenance, Localizator.SG.Tr(Localizator.SG.Tr(StringDecryptor.DecodeString("", 5), 1859), 1859), Localizator.SG.Tr(StringDecryptor.DecodeString("", 3), 1862), Localizator.SG.Tr(Localizator.SG.Tr(StringDecryptor.DecodeString("", 2), 1861), 1861), New MethodInvoker(AddressOf OfferMaintenance)))
        End Try
    End Sub

    Private Sub OfferMaintenance()
        ' The date is tested again when the alert is clicked, since maintenance may have run after
        ' the alert was posted.
        If FlagStore.GetValue(Of DateTime)(StringDecryptor.DecodeString("", 3), DateTime.MinValue).AddDays(14.0) <= DateTime.Now Then
            Dim message As String = Localizator.SG.Tr(StringDecryptor.DecodeString("", 0), 1863)
            ' The delegate is created on first use and reused for later dialogs.
            If maintenanceInvoker Is Nothing Then
                maintenanceInvoker = New MethodInvoker(AddressOf RunMaintenance)
            End If
            WaitDialog.ShowWithOwner(Nothing, message, maintenanceInvoker)
        End If
    End Sub

    Private Sub CheckTweakDate()
        Try
            ' Same 14-day rule as the maintenance date, but for the tweak date, posting an
            ' Optimization alert whose action opens TweakPage.
            If FlagStore.GetValue(Of DateTime)(StringDecryptor.DecodeString("", 5), DateTime.MinValue).AddDays(14.0) <= DateTime.Now Then
                TeaForm.AddNotifications(New AlertItem(StringDecryptor.DecodeString("", 4), AlertKind.Optimization, Localizator.SG.Tr(Localizator.SG.Tr(StringDecryptor.DecodeString("", 2), 1871), 1871), Localizator.SG.Tr(StringDecryptor.DecodeString("", 3), 1872), Localizator.SG.Tr(Localizator.SG.Tr(StringDecryptor.DecodeString("", 3), 1873), 1873), New MethodInvoker(AddressOf OpenTweakPage)))
            Else
                TeaForm.DeleteNotification(StringDecryptor.DecodeString("", 3))
            End If
        Catch ex As Exception
            ErrorLogger.Log(ex)
            TeaForm.AddNotifications(New AlertItem(StringDecryptor.DecodeString("", 1), AlertKind.Optimization, Localizator.SG.Tr(Localizator.SG.Tr(StringDecryptor.DecodeString("", 2), 1871), 1871), Localizator.SG.Tr(StringDecryptor.DecodeString("", 3), 1872), Localizator.SG.Tr(Localizator.SG.Tr(StringDecryptor.DecodeString("", 7), 1873), 1873), New MethodInvoker(AddressOf OpenTweakPage)))
        End Try
    End Sub

    Private Sub OpenTweaksPageForCleanup()
        OnTypeRequested(GetType(TweaksPage))
    End Sub

    Private Sub OpenTweakPage()
        OnTypeRequested(GetType(TweakPage))
    End Sub

    ''' <summary>
    ''' Handlers receive the requested page Type as the sender argument, not this module.
    ''' </summary>
    Public Event TypeRequested As EventHandler

    Private Sub OnTypeRequested(ByVal requestedType As Type)
        RaiseEvent TypeRequested(requestedType, EventArgs.Empty)
    End Sub

    Private Sub RunMaintenance()
        ' After the launched program, CheckAll runs at once on the calling thread, so
        ' notifications are refreshed without waiting for the next five-minute round.
        Call New ProgramLauncher(String.Format(StringDecryptor.DecodeString("", 5), StringDecryptor.DecodeString("", 1), StringDecryptor.DecodeString("", 5))).Launch()
        CheckAll()
    End Sub

    Private running As Boolean = True

    Private maintenanceInvoker As MethodInvoker
End Module
