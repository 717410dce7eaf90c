''' <summary>
''' Holds a named, described command with an optional icon, an Action run by Execute and a Func(Of
''' Boolean) read through CanExecute. Execute runs the Action when one is set and then raises
''' Changed even if there is no Action. Neither Execute nor the constructor checks IsEnabled or
''' CanExecute, and IsEnabled starts as True.
''' </summary>
Public Class CommandItem

#Region " Properties "

	Private _caption As String
	Public Property Name() As String
		Get
			Return _caption
		End Get
		Set(ByVal value As String)
			_caption = value
		End Set
	End Property

	Private _description As String
	Public Property Description() As String
		Get
			Return _description
		End Get
		Set(ByVal value As String)
			_description = value
		End Set
	End Property

	Private _icon As Image
	Public Property Icon() As Image
		Get
			Return _icon
		End Get
		Set(ByVal value As Image)
			_icon = value
		End Set
	End Property

	Private _isEnabled As Boolean
	Public Property IsEnabled() As Boolean
		Get
			Return _isEnabled
		End Get
		Set(ByVal value As Boolean)
			_isEnabled = value
		End Set
	End Property

	Public Event Changed As EventHandler

	Private _command As Action
	Public Property Command() As Action
		Get
			Return _command
		End Get
		Set(ByVal value As Action)
			_command = value
		End Set
	End Property

	Private ReadOnly _canExecute As Func(Of Boolean)
	''' <summary>
	''' Calls the delegate on every read, so the value can change between reads; the canExec passed
	''' to the constructor must not be Nothing.
	''' </summary>
	Public ReadOnly Property CanExecute() As Boolean
		Get
			Return _canExecute()
		End Get
	End Property

#End Region

	Public Sub New(ByVal sName As String, ByVal sDescription As String, ByVal cb As Action, ByVal canExec As Func(Of Boolean))
		Name = sName
		Description = sDescription
		Command = cb
		_canExecute = canExec
		IsEnabled = True
	End Sub

	Public Sub Execute()
		If Command IsNot Nothing Then
			Command.Invoke()
		End If
		RaiseChanged()
	End Sub

	Public Sub RaiseChanged()
		RaiseEvent Changed(Me, EventArgs.Empty)
	End Sub
End Class
