''' <summary>
''' Requires any control's Text to contain a non-whitespace character, rechecking through the
''' control's TextChanged event.
''' </summary>
Public Class RequiredTextValidator
	Inherits ValidatorBase

	Public Sub New(ByVal control As Control, ByVal errorMessage As String)
		MyBase.New(control, errorMessage)
	End Sub

	Public Overrides Function HasValue() As Boolean
		Return _control.Text.Trim().Length > 0
	End Function

	Public Overrides Sub Bind()
		AddHandler _control.TextChanged, AddressOf OnValidityChanged
	End Sub
End Class
