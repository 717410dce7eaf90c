' Drives the main window in two ways. The first test works directly on the test thread: it clicks
' a toolbar button and uses a timer to close the options form that the click opens. The second
' test runs the program's entry point on a separate STA thread and reaches the window only through
' Invoke and BeginInvoke. Its clicks go through the platform's internal message queue in
' PostClick, so they arrive as a user's would. Message boxes are found by type name and closed on
' the window's thread. Only log text written after the test starts is searched.
Imports System.IO
Imports System.Drawing
Imports System.Linq
Imports System.Reflection
Imports System.Threading
Imports Interfaces.NoWin7Support

' The main window's toolbar, and an error in a page's handler while the window runs as Sub Main starts it.
Public Class MainWindowTests

    ''' <summary>
    ''' The command's CanExecute is False, yet the button must stay enabled and unchecked, and
    ''' clicking it must still open a TweakOptionsForm.
    ''' </summary>
    <Fact>
    Public Sub ToolbarButtonOfACommandThatIsNotPressedIsEnabledAndRunsIt()
        Using form As New TeaForm()
            form.Show()
            form.ShowPageOf(GetType(TweaksPage))
            Dim button As ToolStripButton = form.ToolbarItems.OfType(Of ToolStripButton)().Single(Function(b) DirectCast(b.Tag, CommandItem).Name = "@1092")
            Assert.False(DirectCast(button.Tag, CommandItem).CanExecute)
            Assert.True(button.Enabled)
            Assert.False(button.Checked)
            Dim opened As Boolean = False
            ' If the click shows the options form modally, PerformClick does not return until that
            ' form closes. The timer ticks inside the form's loop, closes it, and sets opened as
            ' proof that it appeared.
            Using timer As New System.Windows.Forms.Timer() With {.Interval = 50}
                AddHandler timer.Tick, Sub()
                                           ' ToArray copies the list first, because closing a form
                                           ' changes Application.OpenForms while it is being
                                           ' walked.
                                           For Each options As TweakOptionsForm In Application.OpenForms.OfType(Of TweakOptionsForm)().ToArray()
                                               opened = True
                                               options.Close()
                                           Next
                                       End Sub
                timer.Start()
                button.PerformClick()
            End Using
            Assert.True(opened)
        End Using
    End Sub

    ' Mono's own message queue (XplatUI.PostMessage): a mouse click that reaches the control as the user's does.
    Private Shared Sub PostClick(target As Control, at As Point)
        ' XplatUI and Msg are internal to the Windows Forms assembly, so they are reached by
        ' reflection. GetMethod picks the PostMessage overload by its four parameter types.
        Dim xplat As Type = GetType(Control).Assembly.GetType("System.Windows.Forms.XplatUI")
        Dim msg As Type = GetType(Control).Assembly.GetType("System.Windows.Forms.Msg")
        Dim post As MethodInfo = xplat.GetMethod("PostMessage", BindingFlags.NonPublic Or BindingFlags.Static, Nothing, {GetType(IntPtr), msg, GetType(IntPtr), GetType(IntPtr)}, Nothing)
        ' Y goes into the upper 16 bits and X into the lower: the point (10, 20) gives (20 << 16)
        ' Or 10 = 1310730.
        Dim position As New IntPtr((at.Y << 16) Or at.X)
        ' Three messages are posted to the control's handle in this order. Only &H201 carries a
        ' wParam of 1; the others carry 0. Enum.ToObject turns each integer into the internal Msg
        ' type that the method expects.
        For Each message As Integer In {&H200, &H201, &H202}
            post.Invoke(Nothing, {target.Handle, [Enum].ToObject(msg, message), New IntPtr(If(message = &H201, 1, 0)), position})
        Next
    End Sub

    <Fact>
    Public Sub ErrorInAPageHandlerIsShownAndLoggedAndTheWindowStaysOpen()
        ' Invoking the entry point starts the whole program with its own message loop. The
        ' apartment state is set before Start, because it cannot be changed once the thread runs.
        Dim ui As New Thread(Sub() GetType(TeaForm).Assembly.EntryPoint.Invoke(Nothing, Nothing))
        ui.SetApartmentState(ApartmentState.STA)
        ui.Start()
        ' The test waits for a created handle because Invoke and BeginInvoke need one.
        Assert.True(WaitFor(Function() Application.OpenForms.OfType(Of TeaForm)().Any(Function(f) f.IsHandleCreated), 30))
        Dim form As TeaForm = Application.OpenForms.OfType(Of TeaForm)().First()
        ' The log's length before the test; later only the text past this offset is searched for
        ' the handler's message.
        Dim logged As Long = If(File.Exists(ErrorLogger.LogFile), New FileInfo(ErrorLogger.LogFile).Length, 0)
        Dim boxes As Func(Of Form()) = Function() Application.OpenForms.Cast(Of Form)().Where(Function(f) f.GetType().Name = "MessageBoxForm").ToArray()
        Try
            ' the page is wide enough for every bar button; loading it tells the user of its hidden list
            form.BeginInvoke(New MethodInvoker(Sub()
                                                   form.Width = 2400
                                                   form.ShowPageOf(GetType(ItemListForm))
                                               End Sub))
            Dim page As ItemListForm = Nothing
            ' BeginInvoke returns before the page loads, so ShownPage is polled. The list form
            ' sits inside an ItemStackPanel rather than being the page itself.
            Assert.True(WaitFor(Function()
                                    Dim stack = TryCast(form.ShownPage, ItemStackPanel)
                                    page = If(stack Is Nothing, Nothing, stack.Panels.OfType(Of ItemListForm)().FirstOrDefault())
                                    Return page IsNot Nothing
                                End Function, 30))
            ' Loading may raise a notice box. This waits briefly for one without asserting, then
            ' closes any that appeared on the window's thread.
            WaitFor(Function() boxes().Length > 0, 3)
            For Each box As Form In boxes()
                form.Invoke(New MethodInvoker(AddressOf box.Close))
            Next

            ' the third bar button restores the selected item: with none selected it does nothing; then a handler that throws
            Dim restore As DevExpress.XtraBars.BarButtonItem = Field(Of DevExpress.XtraBars.BarButtonItem)(page, "BarButtonItem_Bar_Main_List_Change")
            ' The item's bounds are read and the click posted inside the invoked delegate, on the
            ' window's thread. The point is the item's centre: bounds (100, 0, 40, 24) give (120,
            ' 12).
            Dim click As New MethodInvoker(Sub()
                                               Dim view As ToolStripItem = ViewOf(page, restore)
                                               PostClick(view.Owner, New Point(view.Bounds.X + view.Bounds.Width \ 2, view.Bounds.Y + view.Bounds.Height \ 2))
                                           End Sub)
            form.Invoke(click)
            Assert.False(WaitFor(Function() boxes().Length > 0, 3))
            ' The added handler runs alongside the page's own. Its exception must end up in a
            ' message box and the log, not end the UI thread.
            AddHandler restore.ItemClick, Sub() Throw New InvalidOperationException("zzHandlerFailed")
            form.Invoke(click)
            Assert.True(WaitFor(Function() boxes().Length > 0, 30))
            Assert.Contains("zzHandlerFailed", File.ReadAllText(ErrorLogger.LogFile).Substring(CInt(logged)))
            For Each box As Form In boxes()
                form.Invoke(New MethodInvoker(AddressOf box.Close))
            Next
            ' The pause lets any delayed failure of the UI thread surface before the test checks
            ' that the thread is alive and the window visible.
            Thread.Sleep(1500)
            Assert.True(ui.IsAlive)
            Assert.True(form.Visible)
        Finally
            ' Close goes through Invoke because the form belongs to the UI thread; Join then waits
            ' up to 30 seconds for that thread to end.
            If ui.IsAlive Then form.Invoke(New MethodInvoker(AddressOf form.Close))
            ui.Join(30000)
        End Try
    End Sub

End Class
