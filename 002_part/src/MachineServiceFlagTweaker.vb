''' <summary>
''' Controls the LocalMachine DWORD value WindowsSearch as a switch. It reads through
''' DwordFlags.HasZeroValue and writes through SetFlagConditional, passing the same leading True
''' argument, key and name, so both directions agree on location and mode. Title and description are
''' localized strings, and _rootKey is reset to LocalMachine before each call.
''' </summary>
Public Class MachineServiceFlagTweaker
    Inherits RegistryHelper
    Implements Interfaces.IBooleanTweaker

    Public ReadOnly Property Title() As String Implements Interfaces.IBooleanTweaker.Name
        Get
            Return Localizator.SG.Tr("", 2407)
        End Get
    End Property

    Public ReadOnly Property Description() As String Implements Interfaces.IBooleanTweaker.Description
        Get
            Return Localizator.SG.Tr("", 2408)
        End Get
    End Property
    Public Property IsEnabled() As Boolean Implements Interfaces.IBooleanTweaker.Value
        Get
            _rootKey = Microsoft.Win32.Registry.LocalMachine
            Return DwordFlags.HasZeroValue(True, "", "WindowsSearch")

        End Get
        Set(ByVal value As Boolean)
            _rootKey = Microsoft.Win32.Registry.LocalMachine
            DwordFlags.SetFlagConditional(True, "", "WindowsSearch", value)

        End Set
    End Property


End Class
