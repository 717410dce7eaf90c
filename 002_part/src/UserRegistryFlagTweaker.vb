''' <summary>
''' Treats the CurrentUser string value EnableInfocenterLoadCheck as a switch. Empty text reads as
''' disabled, "0" reads as disabled, and any other text, such as "1" or "2", reads as enabled. The
''' setter stores Convert.ToInt32(value) as text, which yields "1" for True and "0" for False, so
''' written values read back as written.
''' </summary>
Public Class UserRegistryFlagTweaker
    Inherits RegistryHelper
    Implements Interfaces.IBooleanTweaker

    Public ReadOnly Property Title() As String Implements Interfaces.IBooleanTweaker.Name
        Get
            Return Localizator.SG.Tr("", 2395)

        End Get
    End Property

    Public ReadOnly Property Description() As String Implements Interfaces.IBooleanTweaker.Description
        Get
            Return Localizator.SG.Tr("", 2396)
        End Get
    End Property
    Public Property IsEnabled() As Boolean Implements Interfaces.IBooleanTweaker.Value
        Get
            Dim sVal As String

            _rootKey = Microsoft.Win32.Registry.CurrentUser
            sVal = TextValues.ReadText("", "EnableInfocenterLoadCheck")

            If (sVal = "") Then
                Return False
            Else
                Return (sVal <> "0")
            End If
        End Get
        Set(ByVal value As Boolean)

            _rootKey = Microsoft.Win32.Registry.CurrentUser
            TextValues.WriteText("", "EnableInfocenterLoadCheck", Convert.ToInt32(value).ToString())


        End Set
    End Property



End Class
