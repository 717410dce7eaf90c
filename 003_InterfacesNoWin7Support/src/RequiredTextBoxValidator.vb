''' <summary>
''' Requires a text box to hold at least one non-whitespace character, so text made only of spaces
''' counts as empty; rechecked on each text change.
''' </summary>
Public Class RequiredTextBoxValidator
	Inherits ValidatorBase

	Public Sub New(ByVal textBox As TextBox, ByVal errorMessage As String)
		MyBase.New(textBox, errorMessage)
	End Sub

	Public Overrides Function HasValue() As Boolean
		Return DirectCast(_control, TextBox).Text.Trim().Length > 0
	End Function

	Public Overrides Sub Bind()
		AddHandler DirectCast(_control, TextBox).TextChanged, AddressOf OnValidityChanged
	End Sub
End Class
