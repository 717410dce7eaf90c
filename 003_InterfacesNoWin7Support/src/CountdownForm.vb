''' <summary>
''' Counts down from 30 once a second and then exits the application after setting restart state,
''' unless the user presses the button first, which stops the timer and closes the form.
''' </summary>
Public Class CountdownForm

    Public Sub New()
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Private Sub RestartForm_Load(sender As System.Object, e As System.EventArgs)
        Timer1.Enabled = True
    End Sub

    Dim count As Integer = 30
    Private Sub Timer1_Tick(sender As System.Object, e As System.EventArgs)
        ' Decrements before displaying, so the first tick already shows 29.
        count -= 1
        Label1.Text = String.Format("Sure to reboot?: Reboot after: {0}", count)

        ' Stops the timer first so that no further tick can repeat the exit sequence.
        If count <= 0 Then
            Timer1.Enabled = False
            FlagStore.b(Of Boolean)("SignalRestart", False)
            AppState.a(AppState.ExitKind.Restart)
            Application.Exit()
        End If
    End Sub

    Private Sub SimpleButton1_Click(sender As System.Object, e As System.EventArgs)
        Timer1.Enabled = False
        Me.Close()
    End Sub

End Class
