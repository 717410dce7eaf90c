' Boolean tweak under HKEY_LOCAL_MACHINE that maps DWORD 4 to on and 2 to off, marked VistaOnly.
' Its title and description pass a decoded string through SG.Tr twice, both times with id 2333.
' The getter and the two setter branches each build their key paths from separate decoded strings.
Imports System.Windows.Forms
Imports Microsoft.Win32
Imports System
Imports Interfaces
Imports System.Management
Imports Localizator
Imports Utils

<VistaOnly()> _
Public Class VistaLocalMachineStartModeTweak
    Implements IBooleanTweaker

    Public ReadOnly Property Title As String Implements IBooleanTweaker.Name
        Get
            ' The result of the inner SG.Tr call with id 2333 is fed into a second SG.Tr call with
            ' the same id.
            Return SG.Tr(SG.Tr(StringTable.Decode("╘", 0), 2333), 2333)
        End Get
    End Property
    Public ReadOnly Property Description As String Implements IBooleanTweaker.Description
        Get
            Return SG.Tr(SG.Tr(StringTable.Decode("╝╗", 5), 2333), 2333)
        End Get
    End Property
    Public Property IsEnabled As Boolean Implements IBooleanTweaker.Value
        Get
            ' Reads with a fallback of 0, so an absent value reads as off. Only 4 returns True.
            Select Case Convert.ToInt32(RegistryTweakHelpers.ReadValue(Registry.LocalMachine, StringTable.Decode("╘", 0), StringTable.Decode("╚", 6), 0))
                Case 4
                    Return True

                Case 2
                    Return False

            End Select
            ' Any number besides 4 and 2, including the fallback 0, lands here and reads as off.
            Return False
        End Get
        Set(ByVal value As Boolean)
            If value Then
                ' Writes 4 to enable and 2 to disable, each branch with its own key path and value
                ' name.
                RegistryTweakHelpers.SetValueCreatingKey(Registry.LocalMachine, StringTable.Decode("╛╔", 2), StringTable.Decode("╛╘", 7), 4, RegistryValueKind.DWord)
            Else
                RegistryTweakHelpers.SetValueCreatingKey(Registry.LocalMachine, StringTable.Decode("╛╓", 1), StringTable.Decode("╚", 6), 2, RegistryValueKind.DWord)
            End If
        End Set
    End Property
End Class
