' xUnit tests for the validators, the reminder panel, the activation dialog and the alert checks,
' all run against real forms, with private state read through reflection. Tests that touch
' settings point FlagStore.KeyPath at a fresh GUID-named key, then delete that key and restore the
' old path in Finally. Modal dialogs are answered by a Windows Forms timer that polls
' Application.OpenForms, so each test can wait on a blocking call while the timer closes or clicks
' whatever opens.
Imports System.IO
Imports System.Reflection
Imports Interfaces.NoWin7Support

' Validators, reminders, activation.
Public Class ValidatorTests
    Private Shared Function ErrorOf(validator As ValidatorBase, control As Control) As String
        ' Reads ValidatorBase's private _errorProvider by reflection. GetError returns "" when no
        ' error is set on the control.
        Dim provider = CType(GetType(ValidatorBase).GetField("_errorProvider", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(validator), ErrorProvider)
        Return provider.GetError(control)
    End Function

    <Fact>
    Public Sub GroupEnablesItsControlOnlyWhileAllValidatorsHold()
        ' GetTempFileName creates the file, so this path exists for FilePathValidator until
        ' Finally deletes it.
        Dim existing As String = Path.GetTempFileName()
        Try
            Using form As New Form(), name As New TextBox(), file As New TextBox(), code As New TextBox(), choice As New ComboBox(), ok As New Button()
                choice.Items.AddRange(New Object() {"one", "two"})
                form.Controls.AddRange(New Control() {name, file, code, choice, ok})
                form.CreateControl()
                Dim required As New RequiredTextValidator(name, "name needed")
                Dim fileRule As New FilePathValidator(file, "no such file")
                Dim choiceRule As New ComboBoxValidator(choice, "choose one")
                Dim group As New ValidationGroup()
                For Each rule As ValidatorBase In New ValidatorBase() {required, fileRule, New PatternValidator(code, "bad code"), choiceRule}
                    group.AddValidator(rule)
                Next
                group.AddControl(ok)
                ' The name is empty, the file path is empty and nothing is selected, so the button
                ' is disabled as soon as it joins the group.
                Assert.False(ok.Enabled)

                ' Text made only of spaces fails the required rule, just as empty text does.
                name.Text = "  "
                Assert.Equal("name needed", ErrorOf(required, name))
                name.Text = "user"
                file.Text = existing
                choice.SelectedIndex = 1
                Assert.True(ok.Enabled)
                Assert.Equal("", ErrorOf(required, name))

                ' Appending ".missing" gives a path that was never created.
                file.Text = existing & ".missing"
                Assert.False(ok.Enabled)
                Assert.Equal("no such file", ErrorOf(fileRule, file))

                ' A disabled control's rule counts as holding.
                file.Enabled = False
                Assert.True(ok.Enabled)

                ' Index -1 clears the selection.
                choice.SelectedIndex = -1
                Assert.False(ok.Enabled)
                Assert.Equal("choose one", ErrorOf(choiceRule, choice))
            End Using
        Finally
            File.Delete(existing)
        End Try
    End Sub
End Class

Public Class ReminderTests
    Private Shared Function BarOf(panel As ReminderPanel, key As String) As MessageBar
        ' Single throws if no bar, or more than one, carries the key, so this also checks that
        ' each key is queued only once.
        Return panel.Controls.OfType(Of MessageBar)().Single(Function(bar) bar.Item.a = key)
    End Function

    <Fact>
    Public Sub AlertsAreQueuedHiddenRestoredAndDismissed()
        Dim dismissedFile As String = Path.GetTempFileName()
        Try
            Using panel As New ReminderPanel()
                ' Reading Handle creates the panel's window before any items are queued.
                Dim handle As IntPtr = panel.Handle
                panel.QueueItem(New AlertItem("disk", AlertKind.Warning, "Disk", "Full"))
                panel.QueueItem(New AlertItem("tweaks", AlertKind.Optimization, "Tweaks", "Old"))
                Assert.Equal(2, panel.ActiveCount)
                ' Single also checks that the panel holds exactly one Button. It is disabled while
                ' no alert is hidden.
                Dim showHidden As Button = panel.Controls.OfType(Of Button)().Single()
                Assert.False(showHidden.Enabled)

                ' The close button hides the alert; its key is kept between runs.
                BarOf(panel, "disk").CloseButton.PerformClick()
                Assert.Equal(1, panel.ActiveCount)
                Assert.True(showHidden.Enabled)
                panel.SaveDismissed(dismissedFile)
                ' The file holds one hidden key per line.
                Assert.Equal(New String() {"disk"}, File.ReadAllLines(dismissedFile))

                ' A check that no longer holds dismisses its alert (TeaForm.DeleteNotification).
                panel.DismissKey("tweaks")
                Assert.Equal(0, panel.ActiveCount)
            End Using

            ' A new panel stands in for the next run: after loading the file, a queued "disk"
            ' alert stays hidden.
            Using panel As New ReminderPanel()
                Dim handle As IntPtr = panel.Handle
                panel.LoadDismissed(dismissedFile)
                panel.QueueItem(New AlertItem("disk", AlertKind.Warning, "Disk", "Full"))
                Assert.Equal(0, panel.ActiveCount)
                ' "Show hidden" brings the hidden alerts back.
                panel.Controls.OfType(Of Button)().Single().PerformClick()
                Assert.Equal(1, panel.ActiveCount)
            End Using
        Finally
            File.Delete(dismissedFile)
        End Try
    End Sub
End Class

Public Class ActivationTests
    <Fact>
    Public Sub MadeUpKeyIsRefusedAndTheProgramStaysUnlicensed()
        ' Saved so the original path is restored in Finally.
        Dim keyPath As String = FlagStore.KeyPath
        FlagStore.KeyPath = "Software\SuiteTests" & Guid.NewGuid().ToString("N")
        ' The log's length before the test, so that only the lines this test appends are searched
        ' further down.
        Dim logStart As Long = If(File.Exists(ErrorLogger.LogFile), New FileInfo(ErrorLogger.LogFile).Length, 0L)
        Dim changed As Boolean = False
        Dim onChange As EventHandler = Sub(s, e) changed = True
        AddHandler LicenseActivator.RegKeyChanged, onChange
        Dim boxes As Integer = 0, clicks As Integer = 0, clicked As Integer = 0
        Dim timer As New Timer() With {.Interval = 300}
        AddHandler timer.Tick, Sub()
                                   Dim forms = Application.OpenForms.Cast(Of Form)().ToList()
                                   Dim dialog = forms.OfType(Of ActivationForm)().FirstOrDefault()
                                   ' Any modal form other than the activation dialog is taken for
                                   ' a message box; it is counted and closed.
                                   Dim box = forms.FirstOrDefault(Function(f) f IsNot dialog AndAlso f.Modal)
                                   If box IsNot Nothing Then
                                       boxes += 1
                                       box.Close()
                                   ElseIf dialog IsNot Nothing AndAlso clicks = clicked Then
                                       Dim find = Function(name As String) dialog.Controls.Find(name, True)(0)
                                       If clicks = 1 Then
                                           find("tbName").Text = "Test User"
                                           find("tbKey").Text = "ABCD-EFGH-1234-5678"
                                       ElseIf clicks = 2 Then
                                           dialog.Close()
                                           Return
                                       End If
                                       clicks += 1
                                       ' Clicked from the message loop, so that the timer goes on closing the message boxes.
                                       dialog.BeginInvoke(New MethodInvoker(Sub()
                                                                                DirectCast(find("btnOK"), Button).PerformClick()
                                                                                clicked += 1
                                                                            End Sub))
                                   End If
                               End Sub
        Try
            timer.Start()
            ' First an empty name (the code's own message), then a made-up key (the refusal).
            Assert.Equal(DialogResult.Cancel, ActivationForm.ShowActivation())
            Assert.Equal(2, boxes)
            Assert.False(LicenseActivator.IsLicensed)
            Assert.False(changed)
            ' The refused key is never saved in the settings store.
            Assert.Null(FlagStore.GetValue(Of String)("License_Key", Nothing))
            ' FileShare.ReadWrite allows reading even while another writer has the log open.
            Using log As New FileStream(ErrorLogger.LogFile, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
                log.Seek(logStart, SeekOrigin.Begin)
                ' The reader starts at the position seeked above, so only this test's entries are
                ' searched.
                Assert.Contains("activation server is not available", New StreamReader(log).ReadToEnd())
            End Using
        Finally
            timer.Dispose()
            RemoveHandler LicenseActivator.RegKeyChanged, onChange
            ' Removes the throwaway key and everything written under it.
            Microsoft.Win32.Registry.CurrentUser.DeleteSubKeyTree(FlagStore.KeyPath, False)
            FlagStore.KeyPath = keyPath
        End Try
    End Sub
End Class

Public Class AlertTests
    <Fact>
    Public Sub OldTweakDateRaisesAnAlertWhoseActionOpensItsPage()
        Dim keyPath As String = FlagStore.KeyPath
        Dim hidden As String = Nothing
        FlagStore.KeyPath = "Software\SuiteTests" & Guid.NewGuid().ToString("N")
        Try
            ' The checks' setting names are hidden (blank), so the date and the "OS warning shown" flag share one value:
            ' set as shown, the OS warning stays away and the date reads as never (older than 14 days).
            FlagStore.SetValue(Of Boolean)("", True)
            ' The checks run once here, not on the window's own checker thread.
            BackgroundChecker.Stop()
            ' the window loads the alerts the user hid from the data folder: none are hidden here
            If File.Exists(TeaForm.DismissedAlertsFile) Then hidden = File.ReadAllText(TeaForm.DismissedAlertsFile) : File.Delete(TeaForm.DismissedAlertsFile)
            Using form As New TeaForm()
                form.Show()
                Dim panel As ReminderPanel = form.Pages.OfType(Of ReminderPanel)().Single()
                ' Runs the non-public static CheckAll once by reflection, with no target and no
                ' arguments, synchronously on the test thread.
                GetType(ReminderPanel).Assembly.GetType("Interfaces.NoWin7Support.BackgroundChecker").GetMethod("CheckAll", BindingFlags.NonPublic Or BindingFlags.Static).Invoke(Nothing, Nothing)
                ' Only the old-date alert is raised; the OS warning stays away because of the
                ' value set above.
                Assert.Equal(1, panel.ActiveCount)

                form.ShowPageOf(GetType(ReminderPanel))
                ' The alert's action opens the tweak page and dismisses the alert.
                panel.Controls.OfType(Of MessageBar)().Single().ActionButton.PerformClick()
                Assert.IsType(Of TweakPage)(DirectCast(form.ShownPage, ItemStackPanel).Panels.Single())
                Assert.Equal(0, panel.ActiveCount)
            End Using
        Finally
            ' Puts back the dismissed-alerts file the user had, or deletes the one this run
            ' created.
            If hidden IsNot Nothing Then File.WriteAllText(TeaForm.DismissedAlertsFile, hidden) Else File.Delete(TeaForm.DismissedAlertsFile)
            Microsoft.Win32.Registry.CurrentUser.DeleteSubKeyTree(FlagStore.KeyPath, False)
            FlagStore.KeyPath = keyPath
        End Try
    End Sub
End Class
