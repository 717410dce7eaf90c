' The names under which the screens reach CollapsiblePanel's caption and commands.
Partial Class CollapsiblePanel

	Public Property c() As String
		Get
			Return pnl_Text
		End Get
		Set(ByVal value As String)
			pnl_Text = value
		End Set
	End Property

	Public Property Title() As String
		Get
			Return pnl_Text
		End Get
		Set(ByVal value As String)
			pnl_Text = value
		End Set
	End Property

	Public Property b() As CommandItem()
		Get
			Return Commands
		End Get
		Set(ByVal value As CommandItem())
			Commands = value
		End Set
	End Property

	' Alone on a page, the panel fills it.
	Public Property FillsParent() As Boolean
End Class
