' These tests drive the main window, its first page and single tweak controls through property
' sets and reflected clicks, then check the registry values written and the bold or checked state
' shown back. Each test that touches the registry deletes its values first and again in a Finally,
' so every run starts and ends with those values absent. Any message box raised during a click is
' closed by a polling timer, so the tests never block on user input. The shared Find and Field
' helpers locate the controls and private fields involved.
Imports System.IO
Imports System.Linq
Imports System.Reflection
Imports Microsoft.Win32
Imports Interfaces
Imports Interfaces.NoWin7Support

' The main window, its tweaks page and the tweak controls, run as a user runs them.
Public Class TweaksTests

    ' Runs the action; every message box it opens is counted and closed.
    Private Shared Function ClosingMessageBoxes(action As Action) As Integer
        ' A set, so a box seen on several ticks before it finishes closing is counted once.
        Dim seen As New HashSet(Of Form)()
        ' A Windows Forms timer ticks on the UI thread, and a modal message box pumps messages, so
        ' the ticks still fire while the action is blocked inside that box.
        Using timer As New Timer() With {.Interval = 100}
            AddHandler timer.Tick, Sub()
                                       ' The open forms are copied first, because closing a form
                                       ' changes Application.OpenForms during the loop.
                                       For Each f As Form In Application.OpenForms.Cast(Of Form)().ToArray()
                                           ' Matched by type name only, so a form of any namespace
                                           ' whose class has this name is counted and closed.
                                           If f.GetType().Name = "MessageBoxForm" Then
                                               seen.Add(f)
                                               f.Close()
                                           End If
                                       Next
                                   End Sub
            timer.Start()
            ' The action runs synchronously, and the timer keeps ticking until the Using block
            ' disposes it.
            action()
        End Using
        ' The number of distinct boxes: an action that raises two boxes returns 2.
        Return seen.Count
    End Function

    Private Shared Sub Click(control As Control)
        ' Control has no public way to raise Click, so the protected OnClick is invoked to raise
        ' it as a user click would, for option editors as well as buttons.
        GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(control, New Object() {EventArgs.Empty})
    End Sub

    ' The tweaks page's box of a tweak class.
    Private Shared Function BoxOf(form As TeaForm, tweakType As Type) As BooleanTweakCheckBox
        ' The type must match exactly, and boxes without a tweaker are skipped; Single throws if
        ' no box, or more than one, matches.
        Return Find(Of BooleanTweakCheckBox)(form.Pages(0)).Single(Function(b) b.Tweaker IsNot Nothing AndAlso b.Tweaker.GetType() Is tweakType)
    End Function

    <Fact>
    Public Sub MainWindowStartsOnTheTweaksPage()
        Using form As New TeaForm()
            form.Show()
            ' Lets the messages queued by Show run, so loading and layout finish before the
            ' checks.
            Application.DoEvents()
            Dim page = Assert.IsType(Of ItemStackPanel)(form.ShownPage)
            Assert.Same(form.Pages(0), page)
            Assert.True(page.Visible)
            Assert.True(page.IsLoaded)
            ' These counts pin the first page's content, so adding or removing a tweak control
            ' there changes them.
            Assert.Equal(67, Find(Of BooleanTweakCheckBox)(page).Count)
            Assert.Equal(3, Find(Of SelectTweakerControl)(page).Count)
            Assert.Equal(6, Find(Of IntervalSelectorControl)(page).Count)
            Assert.Equal(9, Find(Of ProgramsLauncherButton)(page).Count)
            Assert.Single(page.Panels.OfType(Of TweaksPage2)())
            Assert.Single(page.Panels.OfType(Of LauncherPanel)())
            Assert.Same(form, WaitDialog.OwnerForm)
            ' a group's row is as tall as its tallest control, in any column
            Using group As New ControlGroup("group", New Label(), New Label(), New Panel() With {.Height = 90}, New Label())
                ' The upper bound only keeps the range open, so this checks that the row is at
                ' least as tall as the 90-pixel panel in the third column.
                Assert.InRange(Field(Of TableLayoutPanel)(group, "_tlpControls").Height, 90, Integer.MaxValue)
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub TickingAnOnOffTweakWritesTheRegistryAndShowsWhatIsReadBack()
        ' Passing False makes the delete a no-op when the value is missing.
        Registry.CurrentUser.DeleteValue("MonitorSleepComputer", False)
        Try
            Dim box = DirectCast(TweakControlFactory.CreateBooleanControl(New UserBinaryFlagTweaker()), BooleanTweakCheckBox)
            ' An absent value reads as unchecked.
            Assert.False(box.Checked)
            box.Checked = True
            ' Setting Checked writes to the registry at once, with no separate apply step.
            Assert.Equal("SetActiveMode", Registry.CurrentUser.GetValue("MonitorSleepComputer"))
            Assert.Equal(Theme.CheckedColor, box.ForeColor)
            box.Checked = False
            ' Unchecking this tweak removes the value rather than writing an off value.
            Assert.Null(Registry.CurrentUser.GetValue("MonitorSleepComputer"))
            Registry.CurrentUser.SetValue("MonitorSleepComputer", "SetActiveMode")
            ' RefreshValue rereads the registry, so the box follows a value changed from outside.
            box.RefreshValue()
            Assert.True(box.Checked)
            ' a flag written as "0" reads back as off
            Dim flag = DirectCast(TweakControlFactory.CreateBooleanControl(New UserRegistryFlagTweaker()), BooleanTweakCheckBox)
            flag.Checked = True
            ' Turning the flag on and then off forces a write of the off state.
            flag.Checked = False
            Assert.Equal("0", Registry.CurrentUser.GetValue("EnableInfocenterLoadCheck"))
            flag.RefreshValue()
            Assert.False(flag.Checked)
        Finally
            Registry.CurrentUser.DeleteValue("MonitorSleepComputer", False)
            Registry.CurrentUser.DeleteValue("EnableInfocenterLoadCheck", False)
        End Try
    End Sub

    <Fact>
    Public Sub VistaOnlyTweaksAreDisabledOffVista()
        ' The flag is shared static state, so it is saved here and restored in Finally.
        Dim onVista As Boolean = VistaOnlyAttribute.IsOnVista
        Try
            ' Enabled is decided when a control is created, so each control is built after the
            ' flag is set.
            VistaOnlyAttribute.IsOnVista = False
            Assert.False(TweakControlFactory.CreateBooleanControl(New VistaLocalMachineModeTweak()).Enabled)
            Assert.True(TweakControlFactory.CreateBooleanControl(New LocalMachineStartModeTweak()).Enabled)
            VistaOnlyAttribute.IsOnVista = True
            Assert.True(TweakControlFactory.CreateBooleanControl(New VistaLocalMachineModeTweak()).Enabled)
        Finally
            VistaOnlyAttribute.IsOnVista = onVista
        End Try
    End Sub

    <Fact>
    Public Sub PickingAnOptionOfASelectTweakWritesItAndMarksItChosen()
        Registry.LocalMachine.DeleteValue("", False)
        Try
            Dim control = DirectCast(TweakControlFactory.CreateSelectControl(New CompositeSelectTweaker()), SelectTweakerControl)
            Dim options = Find(Of DevExpress.XtraEditors.CheckEdit)(control)
            Assert.Equal(3, options.Count)
            ' With no stored value, no option counts as chosen.
            Assert.Null(control.CheckedTweaker)
            Click(options(1))
            ' The option writes an integer, not a string.
            Assert.Equal(64, Registry.LocalMachine.GetValue(""))
            ' Each option's Tag holds the tweaker it stands for.
            Assert.Same(options(1).Tag, control.CheckedTweaker)
            Assert.True(options(1).Font.Bold)
            Click(options(2))
            Assert.Equal(128, Registry.LocalMachine.GetValue(""))
            ' Choosing another option clears the previous option's bold and checked state, so only
            ' one is marked at a time.
            Assert.False(options(1).Font.Bold)
            Assert.False(CBool(options(1).EditValue))
        Finally
            Registry.LocalMachine.DeleteValue("", False)
        End Try
    End Sub

    <Fact>
    Public Sub PickingAnIntervalWritesItAndMarksTheNearestStep()
        Registry.CurrentUser.DeleteValue("SendDataThreshold", False)
        Try
            Dim control = DirectCast(TweakControlFactory.CreateIntervalControl(New UserIntervalSelecter()), IntervalSelectorControl)
            Dim steps = Find(Of DevExpress.XtraEditors.CheckEdit)(control)
            Assert.Equal(10, steps.Count)
            ' With no stored value, the 20000 step is the one marked.
            Assert.True(steps.Single(Function(s) CInt(s.Tag) = 20000).Font.Bold)
            Click(steps.Single(Function(s) CInt(s.Tag) = 6000))
            ' The interval is stored as a string.
            Assert.Equal("6000", Registry.CurrentUser.GetValue("SendDataThreshold"))
            Assert.True(steps.Single(Function(s) CInt(s.Tag) = 6000).Font.Bold)
            Assert.False(steps.Single(Function(s) CInt(s.Tag) = 20000).Font.Bold)
        Finally
            Registry.CurrentUser.DeleteValue("SendDataThreshold", False)
        End Try
    End Sub

    <Fact>
    Public Sub LauncherErrorsAreShownNotThrownInAndOutsideTheWaitDialog()
        Using form As New TeaForm()
            form.Show()
            Application.DoEvents()
            Dim buttons = Find(Of ProgramsLauncherButton)(form.Pages(0))
            ' RegistryBackupLauncher carries WaitFormUser: it runs inside the wait dialog; its command is hidden, so it fails.
            ' The wait dialog logs the error and tells the user (LNG.WAIT_FORM_IMPOSSIBLE: its text is hidden), then the
            ' button shows its closing note.
            Dim backup = buttons.Single(Function(b) b.Text = "Backup Windows Registry")
            ' The log size before the click, or 0 if there is no log yet, so any growth proves a
            ' new entry was written.
            Dim logged As Long = If(File.Exists(ErrorLogger.LogFile), New FileInfo(ErrorLogger.LogFile).Length, 0)
            Dim shown As Integer = ClosingMessageBoxes(Sub() backup.PerformClick())
            Assert.Equal(2, shown)
            Assert.True(New FileInfo(ErrorLogger.LogFile).Length > logged)
            ' The wait dialog is closed again even though its work failed.
            Assert.True(Application.OpenForms.OfType(Of WaitDialog)().Count() = 0)
            ' ExternalProgramLauncher runs directly; its program can't be started here.
            Dim external = buttons.Single(Function(b) b.Text = StringTable.Decode("╝╞", 0))
            ' This launcher raises a single box, because no wait dialog is involved.
            Assert.Equal(1, ClosingMessageBoxes(Sub() external.PerformClick()))
        End Using
    End Sub

    <Fact>
    Public Sub OptionsDialogPicksAnOption()
        ' One settings key for each of the dialog's three options.
        Dim keys As String() = {"19", "18", "23"}
        ' CreateSubKey opens the key or creates it, so the deletes also work on a first run.
        Using store = Registry.CurrentUser.CreateSubKey(FlagStore.KeyPath)
            For Each k As String In keys
                store.DeleteValue(k, False)
            Next
        End Using
        Try
            Using dialog As New TweakOptionsForm()
                ' Show rather than ShowDialog, so the test keeps running while the dialog is open.
                dialog.Show()
                Dim options = Find(Of DevExpress.XtraEditors.CheckEdit)(dialog)
                Assert.Equal(3, options.Count)
                ' With none of the keys stored, the second option is the one marked.
                Assert.True(options(1).Font.Bold)
                Assert.False(New BooleanSetting("19").Value)
                Click(options(0))
                Assert.True(New BooleanSetting("19").Value)
                Assert.True(options(0).Font.Bold)
                ' one choice at a time: the default one (18) is off now
                Assert.False(New BooleanSetting("18", True).Value)
                Assert.False(options(1).Font.Bold)
            End Using
        Finally
            Using store = Registry.CurrentUser.CreateSubKey(FlagStore.KeyPath)
                For Each k As String In keys
                    store.DeleteValue(k, False)
                Next
            End Using
        End Try
    End Sub

    <Fact>
    Public Sub UndoMenuRestoresChangedTweakControls()
        Registry.CurrentUser.DeleteValue("MonitorSleepComputer", False)
        Registry.CurrentUser.DeleteValue("SendDataThreshold", False)
        Try
            Using form As New TeaForm()
                ' The form is never shown, because the constructor already builds the page's
                ' controls.
                Dim box = BoxOf(form, GetType(UserBinaryFlagTweaker))
                box.Checked = True
                Dim interval = Find(Of IntervalSelectorControl)(form.Pages(0)).Single(Function(c) TypeOf c.Interval Is UserIntervalSelecter)
                Click(Find(Of DevExpress.XtraEditors.CheckEdit)(interval).Single(Function(s) CInt(s.Tag) = 4000))
                Assert.Equal("SetActiveMode", Registry.CurrentUser.GetValue("MonitorSleepComputer"))
                Assert.Equal("4000", Registry.CurrentUser.GetValue("SendDataThreshold"))

                Dim undo = form.MainMenuItems.OfType(Of ToolStripMenuItem)().Single(Function(i) i.Text = "Undo changes")
                ' Undo may raise message boxes; they are closed, and their count is not checked.
                ClosingMessageBoxes(Sub() undo.PerformClick())
                Assert.Null(Registry.CurrentUser.GetValue("MonitorSleepComputer"))
                Assert.False(box.Checked)
                ' Undo writes the 20000 default back for the interval, while the on-off tweak's
                ' value is removed.
                Assert.Equal("20000", Registry.CurrentUser.GetValue("SendDataThreshold"))
                ' After undo, the box no longer counts as modified.
                Assert.False(box.IsModified())
            End Using
        Finally
            Registry.CurrentUser.DeleteValue("MonitorSleepComputer", False)
            Registry.CurrentUser.DeleteValue("SendDataThreshold", False)
        End Try
    End Sub

End Class
