' The other half of FixActions (Programs_Launchers.vb): runs the command of a registry backup/restore fix.
Partial Public NotInheritable Class FixActions
    Private Shared Sub RunAction(command As String, title As String)
        Try
            Process.Start(command)
        Catch ex As Exception
            Throw New ApplicationException(title & ": " & ex.Message, ex)
        End Try
    End Sub
End Class
