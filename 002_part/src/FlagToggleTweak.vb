' Exposes one on/off setting stored as a DWORD under HKEY_LOCAL_MACHINE, with a localized name and
' description, through the shared boolean-tweak interface. Reading and writing both go through
' RegistryTweakHelpers, which opens the key and creates it when it is missing.
Imports Localizator
Imports Microsoft.Win32

Public Class FlagToggleTweak : Implements Interfaces.IBooleanTweaker
    Public ReadOnly Property Name As String Implements Interfaces.IBooleanNameDescriptor.name
        Get
            Return SG.Tr(StringTable.GetString("", 5), 2274, New Object() {})
        End Get
    End Property

    Public ReadOnly Property Description As String Implements Interfaces.IBooleanNameDescriptor.description
        Get
            Return SG.Tr(StringTable.GetString("", 7), 2275, New Object() {})
        End Get
    End Property

    Public Property Enabled As Boolean Implements Interfaces.IBooleanTweaker.value
        Get
            ' Passing True selects the HasExpectedValue branch that reports on whenever the stored
            ' value differs from the string-table entry it is compared with. When the key or value
            ' is absent, the default 0 is the value compared.
            Return RegistryTweakHelpers.HasExpectedValue(Registry.LocalMachine, StringTable.GetString("", 0), StringTable.GetString("", 4), 0, True)
        End Get
        Set
            ' True writes 1 and False writes 0, both as DWORD, and the key is created first if it
            ' does not exist.
            If Value Then
                RegistryTweakHelpers.SetValueCreatingKey(Registry.LocalMachine, StringTable.GetString("", 4), StringTable.GetString("", 4), 1,
                         RegistryValueKind.DWord)
            Else
                RegistryTweakHelpers.SetValueCreatingKey(Registry.LocalMachine, StringTable.GetString("", 4), StringTable.GetString("", 8), 0,
                         RegistryValueKind.DWord)
            End If
        End Set
    End Property
End Class
