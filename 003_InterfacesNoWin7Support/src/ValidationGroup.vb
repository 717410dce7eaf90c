''' <summary>
''' Combines validators into one state. Adding a validator or a control, or any validator's change,
''' runs UpdateState. UpdateState enables the registered controls only while every validator passes,
''' and raises ValidityChanged when that combined result flips.
''' </summary>
Public Class ValidationGroup
	Private _validators As New ArrayList()
	Private _controls As New ArrayList()
	''' <summary>
	''' Starts as False, so the first update in which all validators pass raises ValidityChanged; an
	''' empty group counts as valid.
	''' </summary>
	Private _lastValid As Boolean

	Public Event ValidityChanged As EventHandler

	Public Sub AddValidator(ByVal validator As ValidatorBase)
		_validators.Add(validator)
		AddHandler validator.ValidityChanged, AddressOf UpdateState
		UpdateState(Nothing, Nothing)
	End Sub

	Public Sub AddControl(ByVal control As Control)
		_controls.Add(control)
		UpdateState(Nothing, Nothing)
	End Sub

	Public Function IsValid() As Boolean
		For Each validator As ValidatorBase In _validators
			If Not validator.IsValid() Then Return False
		Next
		Return True
	End Function

	Public Sub Revalidate()
		For Each validator As IStartable In _validators
			validator.Start()
		Next
		UpdateState(Nothing, Nothing)
	End Sub

	Private Sub UpdateState(ByVal sender As Object, ByVal e As EventArgs)
		Dim valid = IsValid()
		For Each target As Control In _controls
			target.Enabled = valid
		Next
		If valid <> _lastValid Then
			RaiseEvent ValidityChanged(sender, e)
			_lastValid = valid
		End If
	End Sub
End Class
