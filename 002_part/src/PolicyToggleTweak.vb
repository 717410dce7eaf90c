' Exposes an on/off setting spread over two DWORD values under HKEY_LOCAL_MACHINE, named and
' described through the same localized lookup as the other tweaks. The getter reports on only when
' both values pass the HasExpectedValue check. Turning the setting on writes 1 to two values and
' turning it off writes 0 to two values, with any missing keys created on the way.
Imports Localizator
Imports Microsoft.Win32

Public Class PolicyToggleTweak : Implements Interfaces.IBooleanTweaker
    Public ReadOnly Property Name As String Implements Interfaces.IBooleanNameDescriptor.name
        Get
            Return SG.Tr(StringTable.GetString("", 6), 2272, New Object() {})
        End Get
    End Property

    Public ReadOnly Property Description As String Implements Interfaces.IBooleanNameDescriptor.description
        Get
            Return SG.Tr(StringTable.GetString("", 0), 2273, New Object() {})
        End Get
    End Property

    Public Property Enabled As Boolean Implements Interfaces.IBooleanTweaker.value
        Get
            ' Both reads run before either result is tested, so every get touches the registry
            ' twice even when the first check already fails.
            Dim regvalue As Boolean = RegistryTweakHelpers.HasExpectedValue(Registry.LocalMachine, StringTable.GetString("", 3), StringTable.GetString("", 5),
                                                 0, True)
            Dim regvalue1 As Boolean = RegistryTweakHelpers.HasExpectedValue(Registry.LocalMachine, StringTable.GetString("", 5),
                                                  StringTable.GetString("", 2), 0, True)
            ' Acts as a logical AND of the two checks. For example, regvalue True and regvalue1
            ' False returns False.
            If Not regvalue Then Return False
            If Not regvalue1 Then Return False
            Return True
        End Get
        Set
            ' The two writes are independent calls. If the second one throws after the first
            ' succeeded, the first write stays in place, because the helper only logs and
            ' rethrows.
            If Value Then
                RegistryTweakHelpers.SetValueCreatingKey(Registry.LocalMachine, StringTable.GetString("", 3), StringTable.GetString("", 7), 1,
                         RegistryValueKind.DWord)
                RegistryTweakHelpers.SetValueCreatingKey(Registry.LocalMachine, StringTable.GetString("", 3), StringTable.GetString("", 6), 1,
                         RegistryValueKind.DWord)
            Else
                RegistryTweakHelpers.SetValueCreatingKey(Registry.LocalMachine, StringTable.GetString("", 2), StringTable.GetString("", 2), 0,
                         RegistryValueKind.DWord)
                RegistryTweakHelpers.SetValueCreatingKey(Registry.LocalMachine, StringTable.GetString("", 4), StringTable.GetString("", 5), 0,
                         RegistryValueKind.DWord)
            End If
        End Set
    End Property
End Class
