' How often each job has been run, kept in the settings store under the job's key.
Public NotInheritable Class UsageCounter
    Private Sub New()
    End Sub

    Public Shared Sub Increment(key As String)
        FlagStore.SetValue(Of Integer)(key, FlagStore.GetValue(Of Integer)(key, 0) + 1)
    End Sub
End Class
