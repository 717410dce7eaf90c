' Integer setting under HKEY_CURRENT_USER with a range of 2000 to 20000 in steps of 2000, titled
' and described through SG.Tr ids 2327 and 2328. Reads go through ReadValue with a fallback of
' 5000 and are converted with Convert.ToInt32. Writes store the number as a string value through
' SetValueCreatingKey.
Imports System.Windows.Forms
Imports Microsoft.Win32
Imports System
Imports Interfaces
Imports System.Management
Imports Localizator
Imports Utils

Public Class CurrentUserTimeoutTweak
    Implements IIntervalSelecter

    Public ReadOnly Property Title As String Implements IIntervalSelecter.Name
        Get
            Return SG.Tr(StringTable.Decode("╟", 8), 2327)
        End Get
    End Property
    Public ReadOnly Property Description As String Implements IIntervalSelecter.Description
        Get
            Return SG.Tr(StringTable.Decode("╠", 4), 2328)
        End Get
    End Property
    Public Property Value As Integer Implements IIntervalSelecter.Value
        Get
            ' 5000 is passed as the fallback. Because positions count up from 2000 in steps of
            ' 2000, it sits between the 4000 and 6000 positions.
            Return Convert.ToInt32(RegistryTweakHelpers.ReadValue(Registry.CurrentUser, StringTable.Decode("╚╗", 5), StringTable.Decode("╥╒", 1), 5000))
        End Get
        Set(ByVal value As Integer)
            ' Written as RegistryValueKind.String, so 8000 becomes the text "8000".
            RegistryTweakHelpers.SetValueCreatingKey(Registry.CurrentUser, StringTable.Decode("╥╗", 7), StringTable.Decode("╥▀", 7), value, RegistryValueKind.String)
        End Set
    End Property
    Public ReadOnly Property Maximum As Integer Implements IIntervalSelecter.MaxVal
        Get
            Return 20000
        End Get
    End Property
    Public ReadOnly Property Minimum As Integer Implements IIntervalSelecter.MinVal
        Get
            Return 2000
        End Get
    End Property
    Public ReadOnly Property [Step] As Integer Implements IIntervalSelecter.Step
        Get
            ' (20000 − 2000) / 2000 gives 9 intervals, so there are 10 selectable values from 2000
            ' to 20000.
            Return 2000
        End Get
    End Property
End Class
