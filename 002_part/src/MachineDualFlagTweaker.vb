''' <summary>
''' Drives two LocalMachine DWORD values, UserPreferencesMask and MaxMouseFocusTimeout, from one
''' switch. The setter passes the same boolean to SetFlagConditional for both, in that order. The
''' getter consults only UserPreferencesMask through HasZeroValue, so the reported state reflects
''' that value alone. _rootKey is reset to LocalMachine before every access.
''' </summary>
Public Class MachineDualFlagTweaker
    Inherits RegistryHelper
    Implements Interfaces.IBooleanTweaker

    Public ReadOnly Property Title() As String Implements Interfaces.IBooleanTweaker.Name
        Get
            Return Localizator.SG.Tr("", 2401)
        End Get
    End Property

    Public ReadOnly Property Description() As String Implements Interfaces.IBooleanTweaker.Description
        Get
            Return Localizator.SG.Tr("", 2402)
        End Get
    End Property
    Public Property IsEnabled() As Boolean Implements Interfaces.IBooleanTweaker.Value
        Get
            _rootKey = Microsoft.Win32.Registry.LocalMachine
            Return DwordFlags.HasZeroValue(True, "", "UserPreferencesMask")


        End Get
        Set(ByVal value As Boolean)
            _rootKey = Microsoft.Win32.Registry.LocalMachine
            DwordFlags.SetFlagConditional(True, "", "UserPreferencesMask", value)
            DwordFlags.SetFlagConditional(True, "", "MaxMouseFocusTimeout", value)
        End Set
    End Property



End Class
