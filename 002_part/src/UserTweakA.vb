''' <summary>
''' Exposes an HKEY_CURRENT_USER tweak as a Boolean with a localized name and no description. The
''' getter asks HasExpectedValue about R.R220 under R.R219, passing 0 and True. Enabling writes
''' DWORD 1 and disabling writes DWORD 0, each to its own key and value.
''' </summary>
Public Class UserTweakA
    Implements Interfaces.IBooleanTweaker

    Public ReadOnly Property Name As String Implements Interfaces.ITweaker.Name
        Get
            Return Localizator.SG.Tr(R.R215, 2349)
        End Get
    End Property

    Public ReadOnly Property Description As String Implements Interfaces.ITweaker.Description
        Get
            Return Nothing
        End Get
    End Property

    Public Property Enabled As Boolean Implements Interfaces.IBooleanTweaker.Value
        Get
            ' The 0 and True arguments are handed to HasExpectedValue unchanged; its answer is
            ' returned as the tweak state.
            Return RegistryTweakHelpers.HasExpectedValue(Microsoft.Win32.Registry.CurrentUser, R.R219, R.R220, 0, True)
        End Get
        Set(value As Boolean)
            If value = True Then
                ' SetValueCreatingKey creates R.R216 if it is absent before storing 1 in R.R217.
                RegistryTweakHelpers.SetValueCreatingKey(Microsoft.Win32.Registry.CurrentUser, R.R216, R.R217, 1, Microsoft.Win32.RegistryValueKind.DWord)
            Else
                ' Disabling stores 0 in R.R223 under a separate key, R.R222.
                RegistryTweakHelpers.SetValueCreatingKey(Microsoft.Win32.Registry.CurrentUser, R.R222, R.R223, 0, Microsoft.Win32.RegistryValueKind.DWord)
            End If
        End Set
    End Property
End Class
