''' <summary>
''' Binds an on/off switch to the DWORD value SystemResponsiveness under the relative path
''' Multimedia\SystemProfile in LocalMachine. The same path and name go to the inherited
''' DwordFlags.IsFlagSet and SetFlag, so reads and writes hit one location. Which numbers count as
''' on is decided inside those helpers, not here.
''' </summary>
Public Class MachinePolicyFlagTweaker
    Inherits RegistryHelper
    Implements Interfaces.IBooleanTweaker


    Public ReadOnly Property Title() As String Implements Interfaces.IBooleanTweaker.Name
        Get
            Return Localizator.SG.Tr("", 2412)
        End Get
    End Property

    Public ReadOnly Property Description() As String Implements Interfaces.IBooleanTweaker.Description
        Get
            Return Localizator.SG.Tr("", 2413)
        End Get
    End Property
    Public Property IsEnabled() As Boolean Implements Interfaces.IBooleanTweaker.Value
        Get
            _rootKey = Microsoft.Win32.Registry.LocalMachine
            Return DwordFlags.IsFlagSet("Multimedia\SystemProfile", "SystemResponsiveness")


        End Get
        Set(ByVal value As Boolean)
            _rootKey = Microsoft.Win32.Registry.LocalMachine
            DwordFlags.SetFlag("Multimedia\SystemProfile", "SystemResponsiveness", value)
        End Set
    End Property


End Class
