' One reminder of the main window's ReminderPanel, shown there as a MessageBar. BackgroundChecker makes them
' with a key (a), a kind, a title, a message and optionally an action button's text and action.
Public Enum AlertKind
    Maintenance
    Warning
    Optimization
End Enum

Public Enum AlertSeverity
    Information
    Hint
    Notice
    Warning
    Critical
End Enum

Public Class AlertItem
    Public Sub New(key As String, kind As AlertKind, title As String, message As String)
        Me.New(key, kind, title, message, Nothing, Nothing)
    End Sub

    Public Sub New(key As String, kind As AlertKind, title As String, message As String, actionText As String, action As MethodInvoker)
        Me.a = key
        Me.Kind = kind
        Me.Title = title
        Me.Message = message
        Me.ActionText = actionText
        Me.Action = action
    End Sub

    ' The key: one alert per key; a hidden key stays hidden between runs.
    Public ReadOnly Property a As String
    Public ReadOnly Property Kind As AlertKind
    Public ReadOnly Property Title As String
    Public ReadOnly Property Message As String
    Public ReadOnly Property ActionText As String
    Public ReadOnly Property Action As MethodInvoker
    Public Property ActionHandler As Action(Of Object())
    Public Property ActionArguments As Object
    Public Property CanClose As Boolean = True
    Public Property CloseAfterAction As Boolean = True
    ' The time after which the panel drops the alert.
    Public Property i As Date = Date.MaxValue

    ' Whether the user may hide the alert (its close button).
    Public ReadOnly Property h As Boolean
        Get
            Return CanClose
        End Get
    End Property

    Public ReadOnly Property Severity As AlertSeverity
        Get
            Select Case Kind
                Case AlertKind.Warning
                    Return AlertSeverity.Warning
                Case AlertKind.Optimization
                    Return AlertSeverity.Hint
                Case Else
                    Return AlertSeverity.Notice
            End Select
        End Get
    End Property
End Class
