''' <summary>
''' Binds an on/off switch to the CurrentUser string value MonitorSleepComputer, which is compared
''' against and written with the text SetActiveMode. Both directions go through the inherited
''' StringValues helpers with identical arguments. Each accessor sets _rootKey to CurrentUser first,
''' replacing whatever hive was there. No description is given.
''' </summary>
Public Class UserBinaryFlagTweaker
    Inherits RegistryHelper
    Implements Interfaces.IBooleanTweaker


    Public ReadOnly Property Title() As String Implements Interfaces.IBooleanTweaker.Name
        Get
            Return Localizator.SG.Tr("", 2411)
        End Get
    End Property

    Public ReadOnly Property Description() As String Implements Interfaces.IBooleanTweaker.Description
        Get
            Return Nothing
        End Get
    End Property

    Public Property IsEnabled() As Boolean Implements Interfaces.IBooleanTweaker.Value
        Get
            _rootKey = Microsoft.Win32.Registry.CurrentUser
            Return StringValues.ValueEquals("", "MonitorSleepComputer", "SetActiveMode")


        End Get
        Set(ByVal value As Boolean)

            _rootKey = Microsoft.Win32.Registry.CurrentUser
            StringValues.SetStringValue("", "MonitorSleepComputer", "SetActiveMode", value)
        End Set
    End Property


End Class
