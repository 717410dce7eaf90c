''' <summary>
''' Entry point: sends unhandled UI-thread exceptions to ErrorLogger.Show and runs TeaForm as the
''' main window.
''' </summary>
Friend Module Program
    <STAThread()>
    Public Sub Main()
        Application.EnableVisualStyles()
        Application.SetCompatibleTextRenderingDefault(False)
        AddHandler Application.ThreadException, Sub(sender, e) ErrorLogger.Show(e.Exception)
        Application.Run(New TeaForm())
    End Sub
End Module
