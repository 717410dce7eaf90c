Imports Microsoft.Win32

' Values kept in the settings store that a page can start afresh: Clear drops one of them.
Public NotInheritable Class ProfileValues

    Public Sub Clear(name As String)
        Using key As RegistryKey = Registry.CurrentUser.OpenSubKey(FlagStore.KeyPath, True)
            If key IsNot Nothing Then key.DeleteValue(name, False)
        End Using
    End Sub

End Class
