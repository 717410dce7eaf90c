Imports Microsoft.Win32

' How often each job has been run: a count under the job's key in a subkey of the settings store, apart from
' the values that the settings store itself keeps under that key (such as the job's last-run date).
Public NotInheritable Class UsageCounter
    Private Sub New()
    End Sub

    Public Shared Sub Increment(key As String)
        Using counts As RegistryKey = Registry.CurrentUser.CreateSubKey(FlagStore.KeyPath & "\Usage")
            counts.SetValue(key, CInt(counts.GetValue(key, 0)) + 1)
        End Using
    End Sub
End Class
