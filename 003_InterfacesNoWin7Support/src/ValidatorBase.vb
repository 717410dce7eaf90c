''' <summary>
''' Base for validators of a single control. Subclasses supply HasValue, and Bind, which hooks the
''' control's change event to OnValidityChanged; that handler refreshes the ErrorProvider icon
''' through Start and then raises ValidityChanged. A disabled control counts as valid, and enabling
''' or disabling it also triggers a recheck.
''' </summary>
Public MustInherit Class ValidatorBase
	Implements IStartable

	Protected _control As Control
	Protected _errorProvider As ErrorProvider
	Protected _errorMessage As String

	Public Event ValidityChanged As EventHandler

	Public MustOverride Function HasValue() As Boolean
	Public MustOverride Sub Bind()

	Protected Sub New(ByVal control As Control, ByVal errorMessage As String)
		_control = control
		_errorMessage = errorMessage
		' Bind runs after _control is assigned and before any subclass constructor body.
		Bind()
		AddHandler control.EnabledChanged, AddressOf OnValidityChanged
		_errorProvider = New ErrorProvider()
		_errorProvider.SetIconAlignment(_control, ErrorIconAlignment.MiddleRight)
		_errorProvider.SetIconPadding(_control, 0)
		_errorProvider.BlinkStyle = ErrorBlinkStyle.BlinkIfDifferentError
		' This first check sets the error icon at once; no ValidityChanged subscriber can exist
		' yet.
		OnValidityChanged(Nothing, Nothing)
	End Sub

	Public Sub Start() Implements IStartable.Start
		If Not IsValid() Then
			_errorProvider.SetError(_control, _errorMessage)
			Return
		End If
		_errorProvider.SetError(_control, String.Empty)
	End Sub

	Public Function IsValid() As Boolean
		Return HasValue() OrElse Not _control.Enabled
	End Function

	Protected Sub OnValidityChanged(ByVal sender As Object, ByVal e As EventArgs)
		Start()
		RaiseEvent ValidityChanged(sender, e)
	End Sub
End Class
