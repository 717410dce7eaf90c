''' <summary>
''' Exposes an HKEY_CURRENT_USER setting as a Boolean tweak with a localized name and no
''' description. Reading asks HasExpectedValue about R.R221 under R.R230 with 0 and True. Both
''' setter branches write into key R.R221, storing 1 in R.R220 when enabling and 0 in R.R229 when
''' disabling.
''' </summary>
Public Class UserTweakE
    Implements Interfaces.IBooleanTweaker

    Public ReadOnly Property Name As String Implements Interfaces.ITweaker.Name
        Get
            Return Localizator.SG.Tr(R.R243, 2353)
        End Get
    End Property

    Public ReadOnly Property Description As String Implements Interfaces.ITweaker.Description
        Get
            Return Nothing
        End Get
    End Property

    Public Property Enabled As Boolean Implements Interfaces.IBooleanTweaker.Value
        Get
            ' R.R221 is the value name here but the key name in both setter branches.
            Return RegistryTweakHelpers.HasExpectedValue(Microsoft.Win32.Registry.CurrentUser, R.R230, R.R221, 0, True)
        End Get
        Set(value As Boolean)
            ' SetValueCreatingKey creates R.R221 if it is absent, so either branch can run on a
            ' fresh profile.
            If value = True Then
                '- Enable:
                RegistryTweakHelpers.SetValueCreatingKey(Microsoft.Win32.Registry.CurrentUser, R.R221, R.R220, 1, Microsoft.Win32.RegistryValueKind.DWord)
            Else
                '- Disable:
                RegistryTweakHelpers.SetValueCreatingKey(Microsoft.Win32.Registry.CurrentUser, R.R221, R.R229, 0, Microsoft.Win32.RegistryValueKind.DWord)
            End If
        End Set
    End Property
End Class
