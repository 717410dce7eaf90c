''' <summary>
''' Checks that a combo box has a selected item, rechecking through the base handler whenever its
''' selected value changes.
''' </summary>
Friend Class ComboBoxValidator
	Inherits ValidatorBase

	Public Sub New(ByVal comboBox As ComboBox, ByVal errorMessage As String)
		MyBase.New(comboBox, errorMessage)
	End Sub

	Public Overrides Function HasValue() As Boolean
		Return DirectCast(_control, ComboBox).SelectedItem IsNot Nothing
	End Function

	Public Overrides Sub Bind()
		AddHandler DirectCast(_control, ComboBox).SelectedValueChanged, AddressOf OnValidityChanged
	End Sub
End Class
