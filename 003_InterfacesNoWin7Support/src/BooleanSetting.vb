Imports Interfaces

' An on/off setting of the program, kept in its settings store (FlagStore) under a key.
Public Class BooleanSetting
    Implements IBooleanTweaker

    Private ReadOnly _key As String
    Private ReadOnly _description As String
    Private ReadOnly _default As Boolean

    Public Sub New(key As String)
        Me.New(key, key, False)
    End Sub

    Public Sub New(key As String, defaultValue As Boolean)
        Me.New(key, key, defaultValue)
    End Sub

    Public Sub New(name As String, description As String, defaultValue As Boolean)
        _key = name
        _description = description
        _default = defaultValue
    End Sub

    Public Shared Function IsEnabled(key As String) As Boolean
        Return FeatureFlags.IsEnabled(key)
    End Function

    Public ReadOnly Property Name As String Implements IBooleanTweaker.Name
        Get
            Return _key
        End Get
    End Property

    Public ReadOnly Property Description As String Implements IBooleanTweaker.Description
        Get
            Return _description
        End Get
    End Property

    Public Property Value As Boolean Implements IBooleanTweaker.Value
        Get
            Return FlagStore.GetValue(Of Boolean)(_key, _default)
        End Get
        Set(value As Boolean)
            FlagStore.SetValue(Of Boolean)(_key, value)
        End Set
    End Property
End Class
