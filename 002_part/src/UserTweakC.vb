' Wraps an HKEY_CURRENT_USER DWORD as a Boolean tweak with a localized name and no description.
' State comes from HasExpectedValue on R.R240 under R.R249 with arguments 0 and True. Setting True
' writes 1 to R.R231 under R.R240, and setting False writes 0 to R.R243 under R.R219.
Imports Microsoft.Win32

Public Class UserTweakC
    Implements Interfaces.IBooleanTweaker

    Public ReadOnly Property Name As String Implements Interfaces.ITweaker.Name
        Get
            ' The resource key R.R240 is also used as a registry value name in the getter and as a
            ' key name in the setter.
            Return Localizator.SG.Tr(R.R240, 2351)
        End Get
    End Property

    Public ReadOnly Property Description As String Implements Interfaces.ITweaker.Description
        Get
            Return Nothing
        End Get
    End Property

    Public Property Enabled As Boolean Implements Interfaces.IBooleanTweaker.Value
        Get
            ' Passes 0 and True on to HasExpectedValue and returns its answer as the tweak state.
            Return RegistryTweakHelpers.HasExpectedValue(Registry.CurrentUser, R.R249, R.R240, 0, True)
        End Get
        Set(value As Boolean)
            If value = True Then
                '- Enable:
                RegistryTweakHelpers.SetValueCreatingKey(Registry.CurrentUser, R.R240, R.R231, 1, RegistryValueKind.DWord)
            Else
                '- Disable:
                RegistryTweakHelpers.SetValueCreatingKey(Registry.CurrentUser, R.R219, R.R243, 0, RegistryValueKind.DWord)
            End If
        End Set
    End Property
End Class
