''' <summary>
''' Exposes the CurrentUser string value SendDataThreshold as a slider from 2000 to 20000 in steps
''' of 2000, ten positions in all. Empty stored text reads as 20000, the top of the range, so an
''' unset value puts the slider at its maximum. Any other text is parsed with Convert.ToInt32. The
''' setter writes the integer as decimal text, for example 6000 as "6000", which the getter reads
''' back unchanged. _rootKey is switched to CurrentUser before every access.
''' </summary>
Public Class UserIntervalSelecter
    Inherits RegistryHelper
    Implements Interfaces.IIntervalSelecter
    Public ReadOnly Property Title() As String Implements Interfaces.IIntervalSelecter.Name
        Get
            Return Localizator.SG.Tr("", 2397)
        End Get

    End Property

    Public ReadOnly Property Description() As String Implements Interfaces.IIntervalSelecter.Description
        Get
            Return Nothing
        End Get
    End Property
    Public Property Interval() As Integer Implements Interfaces.IIntervalSelecter.Value
        Get
            Dim sVal As String

            _rootKey = Microsoft.Win32.Registry.CurrentUser
            sVal = TextValues.ReadText("", "SendDataThreshold")
            If (sVal = String.Empty) Then
                Return 20000
            Else

                Return Convert.ToInt32(sVal)
            End If

        End Get
        Set(ByVal value As Integer)

            _rootKey = Microsoft.Win32.Registry.CurrentUser
            TextValues.WriteText("", "SendDataThreshold", value.ToString())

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
