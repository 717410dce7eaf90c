' Maps a DWORD under HKEY_LOCAL_MACHINE key R.R525 to a Boolean tweak with localized text. Reading
' yields True only when the value is 4. Enabling writes 4 and disabling writes 2, each under a
' different value name in the same key.
Imports Microsoft.Win32

Public Class MachineTweakB
    Implements Interfaces.IBooleanTweaker

    Public ReadOnly Property Name As String Implements Interfaces.ITweaker.Name
        Get
            Return Localizator.SG.Tr(R.R237, 2342)
        End Get
    End Property

    Public ReadOnly Property Description As String Implements Interfaces.ITweaker.Description
        Get
            Return Localizator.SG.Tr(R.R238, 2343)
        End Get
    End Property

    Public Property Enabled As Boolean Implements Interfaces.IBooleanTweaker.Value
        Get
            ' A value of 2 lands in Case 2, but Nothing in a Boolean return converts to False, so
            ' only 4 reads as True.
            Dim AeroType As Integer = Convert.ToInt32((RegistryTweakHelpers.ReadValue(Registry.LocalMachine, R.R525, R.R518, 0)))
            Select Case AeroType
                Case 4
                    Return True
                Case 2
                    Return Nothing
                Case Else
                    Return False
            End Select
        End Get
        Set(value As Boolean)
            If value = True Then '- Enable:
                ' Enabling sets R.R528 to 4, while the getter reads R.R518.
                RegistryTweakHelpers.SetValueCreatingKey(Registry.LocalMachine, R.R525, R.R528, 4, RegistryValueKind.DWord)
            Else '- Disable:
                ' Disabling sets a third value name, R.R521, to 2.
                RegistryTweakHelpers.SetValueCreatingKey(Registry.LocalMachine, R.R525, R.R521, 2, RegistryValueKind.DWord)
            End If
        End Set
    End Property
End Class
