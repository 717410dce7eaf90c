' Treats a DWORD under HKEY_CURRENT_USER key R.R476 as a Boolean tweak with a localized name and
' no description. Reading returns True only when R.R473 holds 4; 0, a missing value or anything
' else is False. Enabling writes 4 to R.R521, and disabling resets R.R473 to 0.
Imports Microsoft.Win32

Public Class MachineTweakD
    Implements Interfaces.IBooleanTweaker
    Public ReadOnly Property Name() As String Implements Interfaces.ITweaker.Name
        Get
            Return Localizator.SG.Tr(R.R472, 2348)
        End Get
    End Property
    Public ReadOnly Property Description() As String Implements Interfaces.ITweaker.Description
        Get
            ' No description text is provided, so callers receive Nothing.
            Return Nothing
        End Get
    End Property
    Public Property Enabled() As Boolean Implements Interfaces.IBooleanTweaker.Value
        Get
            ' The 0 passed as default makes an absent value read as False.
            Dim val As Integer = Convert.ToInt32(RegistryTweakHelpers.ReadValue(Registry.CurrentUser, R.R476, R.R473, 0))
            Select Case val
                Case 4
                    Return True
                Case Else
                    Return False
            End Select
        End Get
        Set(value As Boolean)
            If value = True Then
                RegistryTweakHelpers.SetValueCreatingKey(Registry.CurrentUser, R.R476, R.R521, 4, RegistryValueKind.DWord)
            Else
                ' Disabling writes 0 to the same value the getter reads, so a later read returns
                ' False.
                RegistryTweakHelpers.SetValueCreatingKey(Registry.CurrentUser, R.R476, R.R473, 0, RegistryValueKind.DWord)
            End If
        End Set
    End Property
End Class
