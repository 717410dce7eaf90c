''' <summary>
''' Treats the LocalMachine integer value ContigFileManagement as a switch. The getter reports
''' enabled for any nonzero number, so a stored 1 or 3 both read as on. The setter writes 3 for True
''' and 0 for False, so setting True always stores 3, whatever was there before. _rootKey is set to
''' LocalMachine before each read or write.
''' </summary>
Public Class MachineNumericFlagTweaker
    Inherits RegistryHelper
    Implements Interfaces.IBooleanTweaker

    Public ReadOnly Property Title() As String Implements Interfaces.IBooleanTweaker.Name
        Get
            Return Localizator.SG.Tr("", 2409)
        End Get
    End Property

    Public ReadOnly Property Description() As String Implements Interfaces.IBooleanTweaker.Description
        Get
            Return Localizator.SG.Tr("", 2410)
        End Get
    End Property
    Public Property IsEnabled() As Boolean Implements Interfaces.IBooleanTweaker.Value
        Get

            _rootKey = Microsoft.Win32.Registry.LocalMachine

            Dim iVal As Integer = IntValues.ReadInt("", "ContigFileManagement")
            Return Convert.ToBoolean(iVal)
        End Get
        Set(ByVal value As Boolean)
            Dim i As Integer
            If (value = False) Then
                i = 0
            Else
                i = 3
            End If


            _rootKey = Microsoft.Win32.Registry.LocalMachine
            IntValues.WriteInt("", "ContigFileManagement", i)

        End Set
    End Property
End Class
