' Exposes one on/off setting through IBooleanTweaker. Name comes from Localizator and Description
' is always Nothing. Value is read with FlagStore.a and written with FlagStore.b, both under
' _settingKey, and the read passes False as its second argument.
Imports Tweaks
Imports Base
Imports Localizator

Public Class BooleanTweak
    Implements Interfaces.IBooleanTweaker

#Region "Properties"
    ''' <summary>
    ''' The interface members map to differently named properties: Name to Title, and Value to
    ''' IsEnabled.
    ''' </summary>
    Public ReadOnly Property Title() As String Implements Interfaces.IBooleanTweaker.Name
        Get
            Return Localizator.SG.Tr("Tweaks.8", 1374)
        End Get
    End Property

    Public ReadOnly Property Description() As String Implements Interfaces.IBooleanTweaker.Description
        Get
            Return Nothing
        End Get
    End Property

    Public Property IsEnabled() As Boolean Implements Interfaces.IBooleanTweaker.Value
        Get
            Return FlagStore.a(Of Boolean)(_settingKey, False)
        End Get
        Set(value As Boolean)
            FlagStore.b(Of Boolean)(_settingKey, value)
        End Set
    End Property

    Private _settingKey As String = ""

#End Region

End Class
