''' <summary>
''' Treats a text box as valid when its text names an existing file, rechecking through the base
''' handler on every text change.
''' </summary>
Public Class FilePathValidator
	Inherits ValidatorBase

	Public Sub New(ByVal textBox As TextBox, ByVal errorMessage As String)
		MyBase.New(textBox, errorMessage)
	End Sub

	Public Overrides Function HasValue() As Boolean
		Return System.IO.File.Exists(DirectCast(_control, TextBox).Text)
	End Function

	Public Overrides Sub Bind()
		AddHandler DirectCast(_control, TextBox).TextChanged, AddressOf OnValidityChanged
	End Sub
End Class
