' Paints a panel background as a rounded rectangle filled with one color or a two-color linear
' gradient, with an optional flat or bevelled border. All drawing happens in OnPaintBackground. It
' builds the outline with GetCornerRectangle, whose corner size comes from EffectiveCornerRadius
' clamped to the client area. Style flags set before InitializeComponent turn on double buffering,
' user painting, repainting on resize and a transparent BackColor.
Imports System.Drawing.Drawing2D
Imports System.ComponentModel

<ToolboxBitmap(GetType(Panel))> _
Public Class RoundedGradientPanel

	Private m_BorderStyle As Windows.Forms.BorderStyle
	Private radius As Integer

	Private m_BackColor1 As Color = SystemColors.Window

	Private m_BackColor2 As Color = SystemColors.Window

	Private m_BorderColor As Color = SystemColors.WindowFrame

	Private m_BorderWidth As Integer = 1

	''' <summary>
	''' Only AccessFlags.None is tested: it turns rounding off, and any other value rounds all four
	''' corners.
	''' </summary>
	Private m_CornerStyle As AccessFlags = AccessFlags.All

	''' <summary>
	''' EntryKind.None2 gives a solid PrimaryColor fill; any other value is cast straight to
	''' LinearGradientMode, so its numeric value picks the direction.
	''' </summary>
	Private m_GradientDirection As EntryKind = EntryKind.None2

	Sub New()
		TransparentSupport()
		InitializeComponent()
	End Sub

	<Category("Appearance"), Description("The primary background color used to display text and graphics in the control."), DefaultValue(GetType(Color), "Window")> _
	Public Property PrimaryColor() As Color
		Get
			Return Me.m_BackColor1
		End Get
		Set(ByVal Value As Color)
			Me.m_BackColor1 = Value

			' Each appearance setter invalidates only in the designer; at run time the caller must
			' Invalidate or Refresh to see the change.
			If DesignMode Then
				Invalidate()
			End If
		End Set
	End Property

	<Category("Appearance"), Description("The secondary background color used to paint the control."), DefaultValue(GetType(Color), "Window")> _
	Public Property SecondaryColor() As Color
		Get
			Return Me.m_BackColor2
		End Get
		Set(ByVal Value As Color)
			Me.m_BackColor2 = Value

			If DesignMode Then
				Invalidate()
			End If
		End Set
	End Property

	<Category("Appearance"), Description("The gradient direction used to paint the control."), DefaultValue(GetType(EntryKind), "None")> _
	Public Property GradientDirection() As EntryKind
		Get
			Return Me.m_GradientDirection
		End Get
		Set(ByVal Value As EntryKind)
			Me.m_GradientDirection = Value

			If DesignMode Then
				Invalidate()
			End If
		End Set
	End Property

	<Category("Appearance"), Description("The border style used to paint the control."), DefaultValue(GetType(Windows.Forms.BorderStyle), "None")> _
	Public Property PaintBorderStyle() As Windows.Forms.BorderStyle
		Get
			Return Me.m_BorderStyle
		End Get
		Set(ByVal Value As Windows.Forms.BorderStyle)
			Me.m_BorderStyle = Value

			If DesignMode Then
				Invalidate()
			End If
		End Set
	End Property

	<Category("Appearance"), Description("The border color used to paint the control."), DefaultValue(GetType(Color), "WindowFrame")> _
	Public Property BorderColor() As Color
		Get
			Return Me.m_BorderColor
		End Get
		Set(ByVal Value As Color)
			Me.m_BorderColor = Value

			If DesignMode Then
				Invalidate()
			End If
		End Set
	End Property

	<Category("Appearance"), Description("The width of the border used to paint the control."), DefaultValue(GetType(Integer), "1")> _
	Public Property BorderWidth() As Integer
		Get
			Return Me.m_BorderWidth
		End Get
		Set(ByVal Value As Integer)
			Me.m_BorderWidth = Value

			If DesignMode Then
				Invalidate()
			End If
		End Set
	End Property

	<Category("Appearance"), Description("The radius of the curve used to paint the corners of the control."), DefaultValue(GetType(Integer), "0")> _
	Public Property CornerRadius() As Integer
		Get
			Return Me.radius
		End Get
		Set(ByVal Value As Integer)
			Me.radius = Value

			If DesignMode Then
				Invalidate()
			End If
		End Set
	End Property

	<Category("Appearance"), Description("The style of the curves to be drawn on the control."), DefaultValue(GetType(AccessFlags), "All")> _
	Public Property CurveStyle() As AccessFlags
		Get
			Return Me.m_CornerStyle
		End Get
		Set(ByVal Value As AccessFlags)
			Me.m_CornerStyle = Value

			If DesignMode Then
				Invalidate()
			End If
		End Set
	End Property

	Private ReadOnly Property EffectiveCornerRadius() As Integer
		Get
			Dim temp_cradius As Integer = 0
			If Me.m_CornerStyle = AccessFlags.None Then Return temp_cradius

			' Clamps to half the width, then to half the height: radius 40 in a 60 by 30 area
			' gives 30, then 15.
			If Me.radius > Me.ClientRectangle.Width \ 2 Then
				temp_cradius = ToWholePixels(Me.ClientRectangle.Width \ 2)
			Else
				temp_cradius = Me.radius
			End If

			If temp_cradius > Me.ClientRectangle.Height \ 2 Then
				temp_cradius = ToWholePixels(Me.ClientRectangle.Height \ 2)
			End If

			Return temp_cradius
		End Get
	End Property


	Private Sub TransparentSupport()
		MyBase.SetStyle(ControlStyles.DoubleBuffer, True)
		MyBase.SetStyle(ControlStyles.AllPaintingInWmPaint, False)
		MyBase.SetStyle(ControlStyles.ResizeRedraw, True)
		MyBase.SetStyle(ControlStyles.UserPaint, True)
		SetStyle(ControlStyles.SupportsTransparentBackColor, True)
	End Sub


	Protected Overrides Sub OnPaintBackground(ByVal pevent As PaintEventArgs)
		' The base background is painted first, so the area outside the rounded corners shows
		' BackColor, which may be transparent.
		MyBase.OnPaintBackground(pevent)

		Dim roundedRectanglePath As GraphicsPath = GetCornerRectangle()
		Dim gradientBrush As LinearGradientBrush
		Dim drawRectangle As Rectangle = Me.ClientRectangle

		' LinearGradientBrush rejects a rectangle with zero width or height, so an empty side is
		' widened to 1 pixel.
		If Me.ClientRectangle.Width = 0 Then
			drawRectangle.Width += 1
		End If
		If Me.ClientRectangle.Height = 0 Then
			drawRectangle.Height += 1
		End If

		If Me.m_GradientDirection = EntryKind.None2 Then
			gradientBrush = New LinearGradientBrush(drawRectangle, Me.m_BackColor1, Me.m_BackColor1, LinearGradientMode.Vertical)
		Else
			gradientBrush = New LinearGradientBrush(drawRectangle, Me.m_BackColor1, Me.m_BackColor2, CType(Me.m_GradientDirection, LinearGradientMode))
		End If

		pevent.Graphics.FillPath(gradientBrush, roundedRectanglePath)
		gradientBrush.Dispose()

		' FixedSingle strokes the rounded outline; Fixed3D bevels the plain client rectangle and
		' ignores the rounding.
		If Me.m_BorderStyle = Windows.Forms.BorderStyle.FixedSingle Then
			Dim borderPen As New Pen(Me.m_BorderColor, Me.m_BorderWidth)
			pevent.Graphics.DrawPath(borderPen, roundedRectanglePath)
			borderPen.Dispose()
		ElseIf Me.m_BorderStyle = Windows.Forms.BorderStyle.Fixed3D Then
			DrawBevel(pevent.Graphics, ClientRectangle)
		End If

		gradientBrush.Dispose()
		roundedRectanglePath.Dispose()
	End Sub


	''' <summary>
	''' Draws a two-pixel sunken bevel, dark at the top and left and light at the bottom and right.
	''' The right and bottom edges come from Rect.Width and Rect.Height, which match the edges when
	''' Rect starts at 0,0 as ClientRectangle does. g's SmoothingMode stays set to Default.
	''' </summary>
	Public Shared Sub DrawBevel(ByVal g As Graphics, ByVal Rect As Rectangle)
		g.SmoothingMode = SmoothingMode.Default

		'Dark line at the top
		g.DrawLine(SystemPens.ControlDark, Rect.X, Rect.Y, Rect.Width - 1, Rect.Y)

		'Dark line at the left
		g.DrawLine(SystemPens.ControlDark, Rect.X, Rect.Y, Rect.X, Rect.Height - 1)

		'Darker inner line at the top
		g.DrawLine(SystemPens.ControlDarkDark, Rect.X + 1, Rect.Y + 1, Rect.Width - 1, Rect.Y + 1)

		'Darker inner line at the left
		g.DrawLine(SystemPens.ControlDarkDark, Rect.X + 1, Rect.Y + 1, Rect.X + 1, Rect.Height - 1)

		'Light inner line at the bottom
		g.DrawLine(SystemPens.ControlLight, Rect.X + 1, Rect.Height - 2, Rect.Width - 2, Rect.Height - 2)

		'Light inner line at the right
		g.DrawLine(SystemPens.ControlLight, Rect.Width - 2, Rect.Y + 1, Rect.Width - 2, Rect.Height - 2)

		'Lightest line at the bottom
		g.DrawLine(SystemPens.ControlLightLight, Rect.X, Rect.Height - 1, Rect.Width - 1, Rect.Height - 1)

		'Lightest line at the right
		g.DrawLine(SystemPens.ControlLightLight, Rect.Width - 1, Rect.Y, Rect.Width - 1, Rect.Height - 1)

	End Sub

	''' <summary>
	''' Formats the Double as text, parses it as a Decimal and takes the floor: 2.7 gives 2 and -2.5
	''' gives -3.
	''' </summary>
	Public Shared Function ToWholePixels(ByVal Dbldata As Double) As Integer
		Return Decimal.ToInt32(Decimal.Floor(Decimal.Parse(Dbldata.ToString)))
	End Function

	' The outline of the panel: its client rectangle with the corners rounded by EffectiveCornerRadius.
	Private Function GetCornerRectangle() As GraphicsPath
		Dim path As New GraphicsPath()
		' One pixel is taken off each side length, but never below 1, so a 1-pixel outline stays
		' inside the client area.
		Dim bounds As Rectangle = New Rectangle(0, 0, Math.Max(Me.ClientRectangle.Width - 1, 1), Math.Max(Me.ClientRectangle.Height - 1, 1))
		Dim diameter As Integer = Me.EffectiveCornerRadius * 2
		If diameter <= 0 Then
			path.AddRectangle(bounds)
			Return path
		End If
		' The arcs run clockwise from the top-left corner, and CloseFigure joins them. A 100 by 50
		' client area with radius 15 gives bounds of 99 by 49, with arcs at x 0 and 69 and y 0 and
		' 19.
		path.AddArc(bounds.Left, bounds.Top, diameter, diameter, 180, 90)
		path.AddArc(bounds.Right - diameter, bounds.Top, diameter, diameter, 270, 90)
		path.AddArc(bounds.Right - diameter, bounds.Bottom - diameter, diameter, diameter, 0, 90)
		path.AddArc(bounds.Left, bounds.Bottom - diameter, diameter, diameter, 90, 90)
		path.CloseFigure()
		Return path
	End Function

End Class
