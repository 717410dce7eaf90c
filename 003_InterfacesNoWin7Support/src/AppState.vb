' The program's state towards its host: a page asks here for the program to end in a given way.
' ItemListForm (after applying icon and name changes) and CountdownForm ask for a restart.
Public NotInheritable Class AppState

    Public Enum ExitKind
        Restart
    End Enum

    Private Sub New()
    End Sub

    ' Restart: the program closes and starts again with the same command line (Mono starts it through mono).
    ' Asked from inside a modal dialog, Mono's Application.Exit leaves the main loop running: the old process ends here.
    Public Shared Sub a(kind As ExitKind)
        If kind = ExitKind.Restart Then
            Application.Restart()
            Environment.Exit(0)
        End If
    End Sub

End Class
