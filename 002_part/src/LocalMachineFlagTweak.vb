' On/off switch over a DWORD under HKEY_LOCAL_MACHINE, with title and description from SG.Tr ids
' 2324 and 2325. The getter and the enabling branch of the setter use the same key path and value
' name. The disabling branch writes 0 to a different key path and value name.
Imports System.Windows.Forms
Imports Microsoft.Win32
Imports Interfaces
Imports System.Management
Imports Localizator
Imports Utils

Public Class LocalMachineFlagTweak
    Implements IBooleanTweaker

    Public ReadOnly Property Title As String Implements IBooleanTweaker.Name
        Get
            Return SG.Tr(StringTable.Decode("╜", 1), 2324)
        End Get
    End Property
    Public ReadOnly Property Description As String Implements IBooleanTweaker.Description
        Get
            Return SG.Tr(StringTable.Decode("╜╒", 0), 2325)
        End Get
    End Property
    Public Property IsEnabled As Boolean Implements IBooleanTweaker.Value
        Get
            ' Checks the value against an expected 0 with a True flag; HasExpectedValue defines
            ' the result.
            Return RegistryTweakHelpers.HasExpectedValue(Registry.LocalMachine, StringTable.Decode("╝╗", 8), StringTable.Decode("╜╘", 5), 0, True)
        End Get
        Set(ByVal value As Boolean)
            If value Then
                ' Writes DWORD 1 to the same key path and value name the getter checks.
                RegistryTweakHelpers.SetValueCreatingKey(Registry.LocalMachine, StringTable.Decode("╝╗", 8), StringTable.Decode("╜╘", 5), 1, RegistryValueKind.DWord)
            Else
                ' Writes DWORD 0, reusing one decoded string as both the key path and the value
                ' name.
                RegistryTweakHelpers.SetValueCreatingKey(Registry.LocalMachine, StringTable.Decode("╛╓", 2), StringTable.Decode("╛╓", 2), 0, RegistryValueKind.DWord)
            End If
        End Set
    End Property
End Class
