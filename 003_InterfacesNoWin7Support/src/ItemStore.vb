Imports Microsoft.Win32

' The store of the names and icons that the system items page (ItemListForm) gives its items, read back when the
' list is built: one registry key of the current user per item key, under the program's settings key (FlagStore).
' Icons are kept per marker (which icon of a paired item); items without a key are kept by their startup name.
Friend NotInheritable Class ItemStore

    Private Sub New()
    End Sub

    Private Shared Function Open(part As String, key As String, writable As Boolean) As RegistryKey
        Dim path As String = (FlagStore.KeyPath & "\ItemStore\" & part & "\" & key).TrimEnd("\"c)
        If writable Then Return Registry.CurrentUser.CreateSubKey(path)
        Return Registry.CurrentUser.OpenSubKey(path)
    End Function

    Private Shared Function ReadIcon(part As String, key As String, marker As String) As String()
        Using k As RegistryKey = Open(part, key, False)
            If k Is Nothing Then Return Nothing
            Dim file As Object = k.GetValue("IconFile" & marker)
            If file Is Nothing Then Return Nothing
            Return New String() {CStr(file), CStr(k.GetValue("IconIndex" & marker, "0"))}
        End Using
    End Function

    ' saved name of an item key, "" if none
    Public Shared Function c(key As String) As String
        Using k As RegistryKey = Open("Keys", key, False)
            If k Is Nothing Then Return ""
            Return CStr(k.GetValue("Name", ""))
        End Using
    End Function

    ' saved icon {file, index} of an item without key, Nothing if none
    Public Shared Function f(startup As String) As String()
        Return ReadIcon("Startup", startup, "")
    End Function

    ' saved icon {file, index} of an item key (marker: which icon of a pair), Nothing if none
    Public Shared Function a(marker As String, key As String) As String()
        Return ReadIcon("Keys", key, marker)
    End Function

    ' saves an icon: by the startup name when the item has one, else under its key and marker (the name goes by b)
    Public Shared Sub a(name As String, key As String, startup As String, marker As String, iconFile As String, iconIndex As String)
        Using k As RegistryKey = If(startup <> "", Open("Startup", startup, True), Open("Keys", key, True))
            If startup <> "" Then marker = ""
            k.SetValue("IconFile" & marker, iconFile)
            k.SetValue("IconIndex" & marker, iconIndex)
        End Using
    End Sub

    ' saves a name
    Public Shared Sub b(key As String, name As String)
        Using k As RegistryKey = Open("Keys", key, True)
            k.SetValue("Name", name)
        End Using
    End Sub

    ' drops a saved icon: the item shows its default one again
    Public Shared Sub a(key As String, startup As String, marker As String)
        Using k As RegistryKey = If(startup <> "", Open("Startup", startup, True), Open("Keys", key, True))
            If startup <> "" Then marker = ""
            k.DeleteValue("IconFile" & marker, False)
            k.DeleteValue("IconIndex" & marker, False)
        End Using
    End Sub

    ' drops a saved name
    Public Shared Sub b(key As String)
        Using k As RegistryKey = Open("Keys", key, True)
            k.DeleteValue("Name", False)
        End Using
    End Sub

End Class
