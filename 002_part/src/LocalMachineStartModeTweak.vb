' Boolean tweak over a start-mode style DWORD under HKEY_LOCAL_MACHINE, using SG.Tr ids 2331 and
' 2332. On means 4 and off means 2. Reading maps those two numbers back to a Boolean. The setter's
' branches each use their own key paths and value names, apart from those the getter reads.
Imports System.Windows.Forms
Imports Microsoft.Win32
Imports System
Imports Interfaces
Imports System.Management
Imports Localizator
Imports Utils

Public Class LocalMachineStartModeTweak
    Implements IBooleanTweaker

    Public ReadOnly Property Title As String Implements IBooleanTweaker.Name
        Get
            Return SG.Tr(StringTable.Decode("╚═", 6), 2331)
        End Get
    End Property
    Public ReadOnly Property Description As String Implements IBooleanTweaker.Description
        Get
            Return SG.Tr(StringTable.Decode("╚", 3), 2332)
        End Get
    End Property
    Public Property IsEnabled As Boolean Implements IBooleanTweaker.Value
        Get
            ' A missing value falls back to 0. Only 4 reads as on; 2 and every other number read
            ' as off.
            Select Case Convert.ToInt32(RegistryTweakHelpers.ReadValue(Registry.LocalMachine, StringTable.Decode("╜", 6), StringTable.Decode("╚╛", 4), 0))
                Case 4
                    Return True

                Case 2
                    Return False

            End Select
            ' Reached for 0, 3 or any unexpected number, all of which are treated as off.
            Return False
        End Get
        Set(ByVal value As Boolean)
            If value Then
                ' Enabling writes DWORD 4 and disabling writes DWORD 2, the two numbers the getter
                ' recognises.
                RegistryTweakHelpers.SetValueCreatingKey(Registry.LocalMachine, StringTable.Decode("╛╔", 2), StringTable.Decode("╚", 3), 4, RegistryValueKind.DWord)
            Else
                RegistryTweakHelpers.SetValueCreatingKey(Registry.LocalMachine, StringTable.Decode("╝╗", 5), StringTable.Decode("╝╖", 0), 2, RegistryValueKind.DWord)
            End If
        End Set
    End Property
End Class
