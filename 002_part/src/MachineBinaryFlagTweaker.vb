''' <summary>
''' Maps an on/off switch onto a LocalMachine string value named WindowsSearch. Both directions go
''' through the inherited StringValues helpers with matching key and name arguments, so the getter
''' compares the same location the setter writes. Each accessor assigns _rootKey to LocalMachine
''' right before its helper call, replacing whatever hive was there.
''' </summary>
Public Class MachineBinaryFlagTweaker
    Inherits RegistryHelper
    Implements Interfaces.IBooleanTweaker

    Public ReadOnly Property Title() As String Implements Interfaces.IBooleanTweaker.Name
        Get
            Return Localizator.SG.Tr("", 2405)
        End Get
    End Property

    Public ReadOnly Property Description() As String Implements Interfaces.IBooleanTweaker.Description
        Get
            Return Localizator.SG.Tr("", 2406)
        End Get
    End Property
    Public Property IsEnabled() As Boolean Implements Interfaces.IBooleanTweaker.Value
        Get
            _rootKey = Microsoft.Win32.Registry.LocalMachine
            Return StringValues.ValueEquals("", "WindowsSearch", "")
        End Get
        Set(ByVal value As Boolean)
            _rootKey = Microsoft.Win32.Registry.LocalMachine
            StringValues.SetStringValue("", "WindowsSearch", "", value)
        End Set
    End Property


End Class
