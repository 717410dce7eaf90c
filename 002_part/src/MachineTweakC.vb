' Wraps an HKEY_LOCAL_MACHINE DWORD as a Boolean tweak with a localized name and description. The
' getter reads R.R522 under R.R519 and returns True only for 4. The setter writes 4 or 2, each
' into its own key and value pair, creating the key when absent.
Imports Microsoft.Win32

Public Class MachineTweakC
    Implements Interfaces.IBooleanTweaker

    Public ReadOnly Property Name As String Implements Interfaces.ITweaker.Name
        Get
            Return Localizator.SG.Tr(R.R231, 2344)
        End Get
    End Property

    Public ReadOnly Property Description As String Implements Interfaces.ITweaker.Description
        Get
            Return Localizator.SG.Tr(R.R234, 2345)
        End Get
    End Property

    Public Property Enabled As Boolean Implements Interfaces.IBooleanTweaker.Value
        Get
            ' ReadValue is given 0 as the default, which falls through to Case Else and reads as
            ' False.
            Dim AeroType As Integer = Convert.ToInt32((RegistryTweakHelpers.ReadValue(Registry.LocalMachine, R.R519, R.R522, 0)))
            Select Case AeroType
                Case 4
                    Return True
                Case 2
                    ' Returning Nothing here gives False, the same result as Case Else.
                    Return Nothing
                Case Else
                    Return False
            End Select
        End Get
        Set(value As Boolean)
            If value = True Then '- Enable:
                ' Key and value names here are swapped relative to the getter: key R.R523, value
                ' R.R519.
                RegistryTweakHelpers.SetValueCreatingKey(Registry.LocalMachine, R.R523, R.R519, 4, RegistryValueKind.DWord)
            Else '- Disable:
                ' Disabling writes 2 into yet another pair, value R.R525 under key R.R530.
                RegistryTweakHelpers.SetValueCreatingKey(Registry.LocalMachine, R.R530, R.R525, 2, RegistryValueKind.DWord)
            End If
        End Set
    End Property
End Class
