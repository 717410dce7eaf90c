' Implements a panel whose header label toggles it between its full height and a header-only
' height, using a stepped, timed animation. Collapse records the panel's size and position on its
' first run. It then shrinks the height by AnimationStep each frame, pumping messages and sleeping
' up to AnimationDelay milliseconds between frames; Expand grows the panel back to the recorded
' size the same way. The _animating flag stops a second call from starting while
' Application.DoEvents runs, and both methods check IsCollapsed first. Events are raised on each
' frame and when each transition ends.
Imports System.ComponentModel

Public Class CollapsiblePanel

#Region " Static Members "

	Private Const VISIBLE_HEADER As Boolean = False
	Private Const MAX_HEADER_HEIGHT As Integer = 5

#End Region

	''' <summary>
	''' When True, Collapse and Expand shift Top by each height change, so the bottom edge stays
	''' where it was.
	''' </summary>
	Private _anchorBottom As Boolean

	Private _headerBackColor As Color = Theme.z
	Private _accentColor As Color = Theme.__n5feceb66ffc86f38d952786c
	Private _headerTextColor As Color = Theme.__n6b86b273ff34fce19d6b804e
	Private _headerForeColor As Color = Theme.__nd4735e3a265e16eee03f5971

	''' <summary>
	''' The expanded size, captured on the first Collapse; Expand grows back to it, and the
	''' SizeChanged handler keeps its width equal to the panel's.
	''' </summary>
	Private _orgSize As Size
	Private _isCollapsed As Boolean
	Private _animating As Boolean

	Private _speed As Double = 0.3
	Private _interval As Integer = 15

	Private _orgYLocation As Point
	''' <summary>
	''' Cleared by the first Collapse, so later collapses reuse the saved size and location instead
	''' of recording the current ones.
	''' </summary>
	Private _firstTime As Boolean = True

	Private _isBusy As Boolean
	Private _commands As CommandItem()
	Private _isFullWidth As Boolean

	''' <summary>
	''' Subclasses can set this flag, but only this class reads it, in the Paint handler that draws
	''' the busy image.
	''' </summary>
	Protected Property IsBusy() As Boolean
		Private Get
			Return _isBusy
		End Get
		Set(ByVal value As Boolean)
			_isBusy = value
		End Set
	End Property

	''' <summary>
	''' Chains to the default constructor first, so the components and theme colors exist before the
	''' header text is set.
	''' </summary>
	Public Sub New(ByVal name As String)
		Me.New()
		Me.pnl_Text = name
		ErrorLogger.a(Localizator.SG.Tr(StringDecryptor.DecodeString("", 0), 1188) + name)
	End Sub

	Public Sub New()
		InitializeComponent()

		HeaderBackColor = Theme.z
		HeaderTextColor = Theme.__n6b86b273ff34fce19d6b804e
		BackColor = Theme.__n4e07408562bedb8b60ce05c1
		DoubleBuffered = True
		IsFullWidth = True

		AddHandler _headerLabel.MouseEnter, AddressOf HeaderLabel_MouseEnter
		AddHandler _headerLabel.MouseLeave, AddressOf HeaderLabel_MouseLeave
		AddHandler Me.Load, AddressOf CollapsiblePanel_Load

		' When Theme.s is True and the runtime type, which may be a subclass, carries
		' Interfaces.NoWin7SupportAttribute, the whole panel is disabled.
		If Not Theme.s Then Exit Sub
		Dim useWin7Res As Boolean = Attribute.IsDefined(Me.GetType, GetType(Interfaces.NoWin7SupportAttribute))
		If useWin7Res Then
			Me.Enabled = False
		End If
	End Sub

	Public Property Commands() As CommandItem()
		Get
			Return _commands
		End Get
		Set(ByVal value As CommandItem())
			_commands = value
		End Set
	End Property

	Private Sub CollapsiblePanel_Load(sender As Object, e As EventArgs)
		If Me.DesignMode Then Exit Sub
		' The header image depends on Theme.s, and ImageLoader.b is not called in the designer.
		Me._headerLabel.Image = ImageLoader.b(If(Theme.s, StringDecryptor.DecodeString("", 5), StringDecryptor.DecodeString("", 6)))
	End Sub

	Private Sub HeaderLabel_MouseLeave(sender As Object, e As EventArgs)
		If Me.DesignMode Then Exit Sub
		Me._headerLabel.Image = ImageLoader.b(If(Theme.s, StringDecryptor.DecodeString("", 2), StringDecryptor.DecodeString("", 3)))
	End Sub

	Private Sub HeaderLabel_MouseEnter(sender As Object, e As EventArgs)
		' Unlike Load and MouseLeave, this uses one image whatever Theme.s is, and it has no
		' DesignMode check.
		Me._headerLabel.Image = ImageLoader.b(StringDecryptor.DecodeString("", 4))
	End Sub

#Region " Properties "

	Public Property pnl_Text() As String
		Get
			Return Me._headerLabel.Text
		End Get
		Set(ByVal value As String)
			Me._headerLabel.Text = value
		End Set
	End Property

	''' <summary>
	''' The setter changes only the header label's height; the getter adds twice Padd, which is 0,
	''' so both give the collapsed height used by Collapse and Expand.
	''' </summary>
	Public Property pnl_Height() As Integer
		Set(ByVal value As Integer)
			Me._headerLabel.Size = New Size(Me._headerLabel.Width, value)
		End Set
		Get
			Return Me._headerLabel.Size.Height + Padd * 2
		End Get
	End Property

	Private Shared ReadOnly Property Padd() As Integer
		Get
			Return 0
		End Get
	End Property

	<Browsable(False)> _
	Public Property IsCollapsed() As Boolean
		Get
			Return _isCollapsed
		End Get
		Set(ByVal value As Boolean)
			_isCollapsed = value
		End Set
	End Property

	Public Property AnimationDelay() As Integer
		Get
			Return _interval
		End Get
		Set(ByVal value As Integer)
			_interval = value
		End Set
	End Property

	<Browsable(False)> _
	Public Property AccentColor() As Color
		Get
			Return _accentColor
		End Get
		Set(ByVal value As Color)
			_accentColor = value
		End Set
	End Property

	<Browsable(False)> _
	Public Property HeaderBackColor() As Color
		Get
			Return _headerBackColor
		End Get
		Set(ByVal value As Color)
			_headerBackColor = value
			_headerLabel.BackColor = value
		End Set
	End Property

	<Browsable(False)> _
	Public Property HeaderForeColor() As Color
		Get
			Return _headerForeColor
		End Get
		Set(ByVal value As Color)
			_headerForeColor = value
			_headerLabel.ForeColor = value
		End Set
	End Property

	<Browsable(False)> _
	Public Property HeaderTextColor() As Color
		Get
			Return _headerTextColor
		End Get
		Set(ByVal value As Color)
			_headerTextColor = value
			_headerLabel.ForeColor = value
		End Set
	End Property

	Public Property AnimationStep() As Double
		Get
			Return _speed
		End Get
		Set(ByVal value As Double)
			_speed = value
		End Set
	End Property

	''' <summary>
	''' Reading this can change state: if the panel is now taller than the saved size, the current
	''' size replaces it.
	''' </summary>
	Public ReadOnly Property ExpandedSize() As Size
		Get
			If _orgSize.Height < Me.Height Then
				_orgSize = Me.Size
			End If

			Return _orgSize
		End Get
	End Property

	Public Property AnchorBottom() As Boolean
		Get
			Return _anchorBottom
		End Get
		Set(ByVal value As Boolean)
			_anchorBottom = value
		End Set
	End Property

#End Region

	Public Event Resized As EventHandler
	Public Event Toggled As EventHandler
	Public Event Opened As EventHandler
	Public Event Closed As EventHandler

	Public Overridable Sub Collapse()
		If _animating Then Return
		If IsCollapsed Then Return

		If _firstTime Then
			_firstTime = False
			_orgSize = Size
			_orgYLocation = Location
		End If

		_animating = True

		' Each frame keeps 1 - AnimationStep of the height, truncated. With step 0.3, height 200
		' and a 25-pixel header the frames are 140, 98, 68, 47 and 32; the next value, 22, is
		' below 25, so the loop exits and the height snaps to 25.
		While Size.Height > pnl_Height
			Dim begin As DateTime = DateTime.Now
			Dim temppnl_Size As New Size(Width, CInt(Fix(Size.Height * (1.0 - AnimationStep))))
			If temppnl_Size.Height < pnl_Height Then Exit While
			Dim diff As Integer = Size.Height - temppnl_Size.Height
			Size = temppnl_Size
			If _anchorBottom Then Top += diff
			OnShrinking()
			If Visible Then
				' Clicks handled during DoEvents hit the _animating guard. The sleep pads each
				' frame to AnimationDelay; a frame more than 100 ms over budget ends the loop. A
				' hidden panel runs its frames without pausing.
				Application.DoEvents()
				Dim fin As Date = DateTime.Now
				Dim diffMili As Integer = AnimationDelay - (fin - begin).Milliseconds
				If diffMili > 0 Then
					Threading.Thread.Sleep(diffMili)
				ElseIf diffMili < -100 Then
					Exit While
				End If
			End If
		End While
		Size = New Size(Size.Width, pnl_Height)
		' Keeps the collapsed bottom edge at the original bottom: Y 50, height 200 and header 25
		' give Top 225.
		If _anchorBottom Then Top = CInt((_orgYLocation.Y + _orgSize.Height) - Height)

		OnShrinking()
		IsCollapsed = True
		_animating = False
		Refresh()
		Notifier()
	End Sub

	Public Overridable Sub Expand()
		If _animating Then Return

		If Not IsCollapsed Then Return

		_animating = True

		IsCollapsed = False

		' Each frame multiplies the height by 1 + AnimationStep, truncated. From 25 with step 0.3
		' the frames are 32, 41, 53, 68, 88, 114, 148 and 192; 249 would exceed a 200 saved
		' height, so the loop exits and Size snaps to 200.
		While Size.Height < _orgSize.Height
			Dim begin As DateTime = DateTime.Now
			Dim tempOrgSize As New Size(Width, CInt(Fix(Size.Height * (1.0 + AnimationStep))))
			If tempOrgSize.Height > _orgSize.Height Then Exit While
			Dim diff As Integer = Size.Height - tempOrgSize.Height
			' diff is negative while growing, so Top moves up by the added height; unlike
			' Collapse, the final Top is not recomputed.
			If _anchorBottom Then Top += diff
			Size = tempOrgSize
			OnGrowing()
			If Visible Then
				Refresh()
				Application.DoEvents()
				Dim fin As Date = DateTime.Now
				Dim diffMili As Integer = AnimationDelay - (fin - begin).Milliseconds
				If diffMili > 0 Then
					Threading.Thread.Sleep(diffMili)
				ElseIf diffMili < -200 Then
					Exit While
				End If
			End If
		End While
		Me.Size = _orgSize
		OnGrowing()
		Refresh()
		IsCollapsed = False
		_animating = False
		OnExpanded()
	End Sub

	''' <summary>
	''' Collapse calls this on every frame and once more at the end; Expand does the same with
	''' OnGrowing.
	''' </summary>
	Protected Sub OnShrinking()
		RaiseEvent Resized(Me, EventArgs.Empty)
	End Sub

	Protected Sub OnGrowing()
		RaiseEvent Toggled(Me, EventArgs.Empty)
	End Sub

	''' <summary>
	''' Runs after a collapse finishes, so Opened marks the end of a collapse and Closed, from
	''' OnExpanded, the end of an expand.
	''' </summary>
	Protected Sub Notifier()
		BorderStyle = Windows.Forms.BorderStyle.None
		RaiseEvent Opened(Me, EventArgs.Empty)
	End Sub

	Protected Sub OnExpanded()
		RaiseEvent Closed(Me, EventArgs.Empty)
	End Sub

	''' <summary>
	''' Keeps the header at the top-left and full width, and copies a width change into the saved
	''' size so Expand restores the current width.
	''' </summary>
	Private Sub CollapsiblePanel_SizeChanged(ByVal sender As Object, ByVal e As EventArgs)
		_headerLabel.Location = New Point(Padd, Padd)
		_headerLabel.Size = New Size((Me.Width - Padd * 2), _headerLabel.Height)
		If (_orgSize.Width <> Size.Width) Then
			_orgSize = New Size(Size.Width, _orgSize.Height)
		End If
		Invalidate(False)
	End Sub


	''' <summary>
	''' Each call blocks until its animation finishes.
	''' </summary>
	Protected Sub HandleHeaderMouseDown(sender As Object, e As MouseEventArgs)
		If (Not IsCollapsed) Then
			Collapse()
			Return
		End If

		Expand()
	End Sub

	Private Sub HeaderLabel_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs)

		' Draws a 1-pixel black border around the header label, only while the panel is collapsed.
		If _isCollapsed Then
			Dim lc As Color = Color.Black
			Dim rct As Rectangle
			With Me._headerLabel.ClientRectangle
				rct = New Rectangle(.X, Me._headerLabel.ClientRectangle.Y, Me._headerLabel.ClientRectangle.Width, Me._headerLabel.ClientRectangle.Height)
			End With

			System.Windows.Forms.ControlPaint.DrawBorder(e.Graphics, rct, lc, 1, _
					Windows.Forms.ButtonBorderStyle.Solid, _
						lc, 1, System.Windows.Forms.ButtonBorderStyle.Solid, _
							lc, 1, Windows.Forms.ButtonBorderStyle.Solid, _
					lc, 1, System.Windows.Forms.ButtonBorderStyle.Solid)
		End If
	End Sub

	Public Property IsFullWidth() As Boolean
		Get
			Return _isFullWidth
		End Get
		Set(ByVal value As Boolean)
			_isFullWidth = value
		End Set
	End Property

	Public Sub RefreshHeader()
		Me._headerLabel.Refresh()
	End Sub

	Private Sub CollapsiblePanel_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs)
		If Me.IsBusy Then
			Dim imPntimg As Image = ImageLoader.b(StringDecryptor.DecodeString("", 4))
			' The image is drawn in the panel's bottom-right corner, and skipped when
			' ImageLoader.b returns Nothing.
			If imPntimg IsNot Nothing Then e.Graphics.DrawImage(imPntimg, Me.Width - imPntimg.Width, Me.Height - imPntimg.Height)
		End If
	End Sub

End Class
