' Reports and sets an HKEY_CURRENT_USER setting as a Boolean tweak with a localized name. The
' getter passes R.R253, R.R1466, 0 and True to HasExpectedValue. The setter stores 1 in that same
' value to enable, and 0 in R.R544 under R.R257 to disable.
Imports Microsoft.Win32

Public Class UserTweakB
    Implements Interfaces.IBooleanTweaker

    Public ReadOnly Property Name As String Implements Interfaces.ITweaker.Name
        Get
            Return Localizator.SG.Tr(R.R1444, 2350)
        End Get
    End Property

    Public ReadOnly Property Description As String Implements Interfaces.ITweaker.Description
        Get
            Return Nothing
        End Get
    End Property

    Public Property Enabled As Boolean Implements Interfaces.IBooleanTweaker.Value
        Get
            Return RegistryTweakHelpers.HasExpectedValue(Registry.CurrentUser, R.R253, R.R1466, 0, True)
        End Get
        Set(value As Boolean)
            If value = True Then
                ' The enabling write hits the exact key and value the getter checks.
                RegistryTweakHelpers.SetValueCreatingKey(Registry.CurrentUser, R.R253, R.R1466, 1, RegistryValueKind.DWord)
            Else
                ' Disabling writes DWORD 0 under a different key, creating it if needed.
                RegistryTweakHelpers.SetValueCreatingKey(Registry.CurrentUser, R.R257, R.R544, 0, RegistryValueKind.DWord)
            End If
        End Set
    End Property
End Class
