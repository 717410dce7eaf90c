''' <summary>
''' Exposes a LocalMachine integer value as an inverted on/off switch. The getter reports enabled
''' only when the stored number is 0: Convert.ToBoolean maps any nonzero value to True before Not
''' flips it, so a stored 1 or 2 both read as disabled. Setting True writes 0 and setting False
''' writes 1. No description is given.
''' </summary>
Public Class InvertedMachineFlagTweaker
    Inherits RegistryHelper
    Implements Interfaces.IBooleanTweaker

    Public ReadOnly Property Title() As String Implements Interfaces.IBooleanTweaker.Name
        Get
            Return Localizator.SG.Tr("", 2400)
        End Get
    End Property

    Public ReadOnly Property Description() As String Implements Interfaces.IBooleanTweaker.Description
        Get
            Return Nothing
        End Get
    End Property

    Public Property IsEnabled() As Boolean Implements Interfaces.IBooleanTweaker.Value
        Get
            _rootKey = Microsoft.Win32.Registry.LocalMachine
            Dim iVal As Integer = IntValues.ReadInt("", "")
            Return Not Convert.ToBoolean(iVal)
        End Get
        Set(ByVal value As Boolean)
            Dim inverted As Boolean = Not value
            Dim i As Integer = Convert.ToInt32(inverted)
            _rootKey = Microsoft.Win32.Registry.LocalMachine
            IntValues.WriteInt("", "", i)
        End Set
    End Property

End Class
