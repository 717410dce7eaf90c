' Validates a text box by matching its text against the regular expression returned by
' StringDecryptor.DecodeString, rechecking on every text change.
Imports System.Text.RegularExpressions

Public Class PatternValidator
	Inherits ValidatorBase

	Public Sub New(ByVal textBox As TextBox, ByVal errorMessage As String)
		MyBase.New(textBox, errorMessage)
	End Sub

	Public Overrides Function HasValue() As Boolean
		Return MatchesPattern(_control.Text)
	End Function

	Public Function MatchesPattern(ByVal value As String) As Boolean
		' Null text fails before the regex is reached; a new Regex is built on every call.
		If value Is Nothing Then Return False
		Dim pattern = StringDecryptor.DecodeString("", 2)
		Dim matcher As New Regex(pattern)
		If Not matcher.IsMatch(value) Then Return False
		Return True
	End Function

	Public Overrides Sub Bind()
		AddHandler _control.TextChanged, AddressOf OnValidityChanged
	End Sub
End Class
