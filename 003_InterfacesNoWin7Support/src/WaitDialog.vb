' Shows a modal please-wait dialog with a marquee bar while a caller's action runs, and closes it
' once the action ends. The shared entry points build the dialog with the action and an optional
' target form, then call ShowDialog. When shown, the dialog starts the bar and a background thread
' running RunAction. RunAction runs the action on the target form's UI thread if one is given,
' otherwise on the worker thread, then closes the dialog through Invoke, which ends ShowDialog.
' Errors are logged rather than passed back to callers.
Imports System.Threading
Imports INT

Public Class WaitDialog
    Inherits BaseForm

    Public Shared OwnerForm As Form
    Private m_Action As MethodInvoker
    Private m_TargetForm As Form
    Private m_Thread As Thread

    Private Sub New()
        InitializeComponent()

        Me.GroupControl1.LookAndFeel.SkinName = "DevExpress Dark Style"
        Me.GroupControl1.BackColor = Theme.BackgroundForEltControls
        UpdateText()
    End Sub

    Private Sub UpdateText()
        Me.Text = Localizator.SG.Tr(LNG.PLEASEWAIT, 1889, New Object() {})
        Me.GroupControl1.Text = Me.Text
    End Sub

    Public Shared Sub ShowWithOwner(parentForm As Form, message As String, action As MethodInvoker)
        Try
            ' The exception is caught just below and logged, so a null action only shows up in the
            ' log.
            If action Is Nothing Then
                Throw New ArgumentException("argument action can't be null.")
            End If
            Dim wait = New WaitDialog With {
                                       .m_Action = action,
                                       .m_TargetForm = parentForm}
            wait.label1.Text = message

            Dim f1 As Form = wait
            f1.ShowDialog()
        Catch exc As Exception
            ErrorLogger.AddException(exc)
        End Try
    End Sub

    Public Shared Sub Execute(action As MethodInvoker)
        Try
            ' With no target form, the action runs on the background thread itself.
            ShowWithOwner(Nothing, Localizator.SG.Tr("Выполняется длительная операция, пожалуйста, подождите...", 1886, New Object() {}), action)
        Catch exc As Exception
            ErrorLogger.AddException(exc)
        End Try
    End Sub

    Public Shared Sub ShowWithCaption(message As String, action As MethodInvoker)
        Try
            ShowWithOwner(OwnerForm, message, action)
        Catch exc As Exception
            ErrorLogger.AddException(exc)
        End Try

    End Sub

    Private Sub WaitDialog_Shown(sender As Object, e As EventArgs)
        Try
            Me.progressBar.Start()

            Me.m_Thread = New Thread(New ParameterizedThreadStart(AddressOf Me.RunAction)) With {
                                                               .Priority = ThreadPriority.Normal,
                                                               .IsBackground = True
                                                           }

            Me.m_Thread.Start()
        Catch exc As Exception
            ErrorLogger.AddException(exc)
        End Try
    End Sub

    Private Sub RunAction(state As Object)
        Try
            If Me.m_TargetForm IsNot Nothing Then
                ' Invoke runs the action on that form's thread and makes this worker wait until it
                ' finishes.
                Me.m_TargetForm.Invoke(Me.m_Action)
            Else
                Me.m_Action.Invoke()
            End If
        Catch tae As ThreadAbortException
            ConfirmDialog.Info(Localizator.SG.Tr(LNG.WAITFORM_ABORTBTN, 1887, New Object() {}))
        Catch exc As Exception
            Me.Invoke(New MethodInvoker(AddressOf Me.Close))
            ' An error whose message contains the abort text gets its own notice on the owner's
            ' thread and is only logged; the Finally block still runs.
            If exc.Message.Contains(LNG.WAITFORM_ABORTBTN) Then
                OwnerForm.Invoke(New MethodInvoker(Sub() ConfirmDialog.Info(Localizator.SG.Tr(LNG.WAIT_FORM_IMPOSSIBLE, 1888, New Object() {}))))
                ErrorLogger.LogException(exc)
                Return
            End If
            OwnerForm.Invoke(New MethodInvoker(Sub() ErrorLogger.AddException(exc)))
        Finally
            Try
                Me.progressBar.Abort()
                Me.Invoke(New MethodInvoker(AddressOf Me.Close))
            Catch ex As Exception
                ErrorLogger.AddExceptionAsInfo(ex)
            End Try
        End Try
    End Sub
End Class
