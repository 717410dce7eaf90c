' On/off switch backed by DWORD values under HKEY_LOCAL_MACHINE, titled and described through
' SG.Tr ids 2334 and 2335. The getter asks HasExpectedValue about one value, passing an expected
' value of 0 and True. The setter writes 1 to enable or 0 to disable.
Imports System.Windows.Forms
Imports Microsoft.Win32
Imports System
Imports Interfaces
Imports System.Management
Imports Localizator
Imports Utils

Public Class LocalMachineDwordFlagTweak
    Implements IBooleanTweaker

    Public ReadOnly Property Title As String Implements IBooleanTweaker.Name
        Get
            Return SG.Tr(StringTable.Decode("╚░", 7), 2334)
        End Get
    End Property
    Public ReadOnly Property Description As String Implements IBooleanTweaker.Description
        Get
            Return SG.Tr(StringTable.Decode("╘", 0), 2335)
        End Get
    End Property
    Public Property IsEnabled As Boolean Implements IBooleanTweaker.Value
        Get
            ' The key path and value name read here come from different decoded strings than those
            ' either setter branch writes.
            Return RegistryTweakHelpers.HasExpectedValue(Registry.LocalMachine, StringTable.Decode("╛╗", 1), StringTable.Decode("╚▀", 4), 0, True)
        End Get
        Set(ByVal value As Boolean)
            ' Writing under HKEY_LOCAL_MACHINE normally needs administrator rights; without them
            ' the registry call raises an access error.
            If value Then
                RegistryTweakHelpers.SetValueCreatingKey(Registry.LocalMachine, StringTable.Decode("╚░", 7), StringTable.Decode("╚╜", 5), 1, RegistryValueKind.DWord)
            Else
                ' This branch passes the same decoded string as both the key path and the value
                ' name.
                RegistryTweakHelpers.SetValueCreatingKey(Registry.LocalMachine, StringTable.Decode("╚╜", 5), StringTable.Decode("╚╜", 5), 0, RegistryValueKind.DWord)
            End If
        End Set
    End Property
End Class
