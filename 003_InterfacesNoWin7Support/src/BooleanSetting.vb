' Exposes an on/off flag through IBooleanTweaker, reading and writing it in FlagStore under its
' key and falling back to the given default when nothing is stored. Choices links several settings
' into one group, so that switching one on writes False to the other keys of the group, while
' switching one off leaves the others as they are.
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

    ' The settings of one choice (a select): turning one on turns the others off.
    Private _choices As BooleanSetting()

    ''' <summary>
    ''' Every setting gets the same array, itself included; a setting put in two groups keeps the
    ''' last group as its own. Example: after Choices(x, y, z), y.Value = True stores True for y and
    ''' False for x and z.
    ''' </summary>
    Public Shared Function Choices(ParamArray settings As BooleanSetting()) As IBooleanTweaker()
        For Each setting As BooleanSetting In settings
            setting._choices = settings
        Next
        Return settings
    End Function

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
            If Not value OrElse _choices Is Nothing Then Return
            For Each other As BooleanSetting In _choices
                If other IsNot Me Then FlagStore.SetValue(Of Boolean)(other._key, False)
            Next
        End Set
    End Property
End Class
