''' <summary>
''' Offers the LocalMachine string value WaitToKillServiceTimeout as a slider from 2000 to 20000 in
''' steps of 2000, which gives ten positions: 2000, 4000 and so on up to 20000. The number is stored
''' as decimal text. The setter writes value.ToString(), so 8000 becomes "8000", and the getter
''' parses the text back with Convert.ToInt32. Unlike the CurrentUser selecters, it substitutes no
''' default for empty text. The bounds are constants that the setter does not enforce.
''' </summary>
Public Class MachineIntervalSelecter
    Inherits RegistryHelper
    Implements Interfaces.IIntervalSelecter

    Public ReadOnly Property Title() As String Implements Interfaces.IIntervalSelecter.Name
        Get
            Return Localizator.SG.Tr("", 2399)
        End Get

    End Property

    Public ReadOnly Property Description() As String Implements Interfaces.IIntervalSelecter.Description
        Get
            Return Nothing
        End Get
    End Property

    Public Property Interval() As Integer Implements Interfaces.IIntervalSelecter.Value
        Get
            _rootKey = Microsoft.Win32.Registry.LocalMachine
            Dim sVal As String = TextValues.ReadText("", "WaitToKillServiceTimeout")


            Return Convert.ToInt32(sVal)

        End Get
        Set(ByVal value As Integer)

            _rootKey = Microsoft.Win32.Registry.LocalMachine
            TextValues.WriteText("", "WaitToKillServiceTimeout", value.ToString())


        End Set
    End Property
    Public ReadOnly Property MaximumValue() As Integer Implements Interfaces.IIntervalSelecter.MaxVal
        Get
            Return 20000
        End Get
    End Property
    Public ReadOnly Property MinimumValue() As Integer Implements Interfaces.IIntervalSelecter.MinVal
        Get
            Return 2000

        End Get
    End Property
    Public ReadOnly Property StepSize() As Integer Implements Interfaces.IIntervalSelecter.Step
        Get
            Return 2000

        End Get
    End Property


End Class
