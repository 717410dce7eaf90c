' Exposes an on/off switch backed by DWORD values under HKEY_CURRENT_USER. Unlike the translated
' tweaks, its title and description are decoded strings that do not go through SG.Tr. The getter
' checks one value through RegistryTweakHelpers.HasExpectedValue, and the setter writes 1 or 0
' with SetValueCreatingKey.
Imports System.Windows.Forms
Imports Microsoft.Win32
Imports System
Imports Interfaces
Imports System.Management
Imports Localizator
Imports Utils

Public Class CurrentUserFlagTweak
    Implements IBooleanTweaker

    Public ReadOnly Property Title As String Implements IBooleanTweaker.Name
        Get
            Return StringTable.Decode("╥", 1)
        End Get
    End Property
    Public ReadOnly Property Description As String Implements IBooleanTweaker.Description
        Get
            Return StringTable.Decode("╥╗", 7)
        End Get
    End Property
    Public Property IsEnabled As Boolean Implements IBooleanTweaker.Value
        Get
            ' Passes an expected value of 0 and a True flag; the helper decides how these combine
            ' into the result.
            Return RegistryTweakHelpers.HasExpectedValue(Registry.CurrentUser, StringTable.Decode("╥╓", 4), StringTable.Decode("╥╘", 5), 0, True)
        End Get
        Set(ByVal value As Boolean)
            ' Enabling writes DWORD 1 and disabling writes DWORD 0. Each branch builds its key
            ' path and value name from its own decoded strings, separate from those the getter
            ' reads.
            If value Then
                RegistryTweakHelpers.SetValueCreatingKey(Registry.CurrentUser, StringTable.Decode("╥╗", 7), StringTable.Decode("╥╖", 1), 1, RegistryValueKind.DWord)
            Else
                RegistryTweakHelpers.SetValueCreatingKey(Registry.CurrentUser, StringTable.Decode("╥╓", 4), StringTable.Decode("╥_", 8), 0, RegistryValueKind.DWord)
            End If
        End Set
    End Property
End Class
