' Hosts arbitrary controls inside the cells of a ListView and keeps them aligned with their rows
' in Details view. Each docked control is recorded with its column and its row item. On every
' WM_PAINT the control is moved to a cell rectangle computed from the header's display order, and
' scroll messages force that repaint. Hosted controls mirror row selection colors, take the list's
' cursor and, optionally, its context menu. They forward clicks, focus and double-clicks, so
' clicking a control selects its row, with Ctrl and Shift handled. Removal goes through the list's
' own remove and clear methods, which detach handlers and undo inherited settings.
Imports System.ComponentModel
Imports System.Runtime.InteropServices

Public Class DockedListView
	Inherits ListView

#Region "WinApiImports"
	<DllImport("user32.dll")> _
	Shared Private Function SendMessage(ByVal hWnd As IntPtr, ByVal msg As Integer, ByVal wPar As IntPtr, ByVal lPar As IntPtr) As IntPtr
	End Function
#End Region

#Region "Windows constants"
	Const LVM_FIRST As Integer = &H1000
	Const LVM_GETCOLUMNORDERARRAY As Integer = LVM_FIRST + 59

	Const WM_PAINT As Integer = &HF
	Const WM_VSCROLL As Integer = &H115
	Const WM_HSCROLL As Integer = &H114
	Const WM_MOUSEWHEEL As Integer = &H20A
#End Region

#Region "Вспомогательный тип"
	''' <summary>
	''' Binds a hosted control to a cell. Positioning follows the Item reference, so the control
	''' stays with its row when rows above it are inserted or removed.
	''' </summary>
	Private Class DockEntry
		''' <summary>Индекс подэлемента</summary>
		Public ReadOnly ColumnIndex As Integer
		''' <summary>Упаковываемый контрол</summary>
		Public ReadOnly Control As Control
		''' <summary>Правило позиционирования</summary>
		Public ReadOnly Dock As DockStyle
		''' <summary>Строка, к которой привязан контрол</summary>
		Public ReadOnly Item As ListViewItem
		Public ReadOnly RowIndex As Integer

		Public Sub New(ByVal container As Control, ByVal containerColumn As Integer, ByVal containerRow As Integer, _
		  ByVal containerItem As ListViewItem, ByVal dock As DockStyle)
			Me.Control = container
			Me.ColumnIndex = containerColumn
			Me.RowIndex = containerRow
			Me.Item = containerItem
			Me.Dock = dock
		End Sub
	End Class
#End Region

#Region "Поля"
	Private _propagateContextMenus As Boolean
	''' <summary>
	''' Delegates are built once in the constructor, and the same instances are attached in
	''' AddItemControl and detached in RemoveItemControl.
	''' </summary>
	Private _doubleClickEventNeeded As EventHandler
	Private _selectEventNeeded As EventHandler
	Private _scrollEventNeeded As MouseEventHandler
	''' <summary>
	''' Holds the button of the last MouseDown on a hosted control. ListView_Scroll writes it, and
	''' SelectRow reads it to keep a multiple selection on a right-click.
	''' </summary>
	Private _mouseButtonsOnScroll As System.Windows.Forms.MouseButtons
	''' <summary>
	''' Holds DockEntry records in docking order; docking the same control twice gives it two
	''' entries.
	''' </summary>
	Private _itemsWithControls As IList = New ArrayList()
#End Region

	Public Sub New()
		View = System.Windows.Forms.View.Details
		' The setter creates a 16 by 16 ImageList, so the row image size can later be changed
		' through this property.
		SmallImageHeight = 16

		_scrollEventNeeded = New MouseEventHandler(AddressOf ListView_Scroll)
		_selectEventNeeded = New EventHandler(AddressOf ListView_Selected)
		_doubleClickEventNeeded = New EventHandler(AddressOf ListView_DoubleClick)

		DoubleBuffered = True
	End Sub

#Region "Свойства"
	<DefaultValue(System.Windows.Forms.View.Details)>
	Public Shadows Property View() As System.Windows.Forms.View
		Get
			Return MyBase.View
		End Get
		Set(ByVal value As System.Windows.Forms.View)
			' Hosted controls are shown only in Details view, the only view in which WndProc
			' positions them; they are switched before the base view changes.
			For Each entry As DockEntry In _itemsWithControls
				entry.Control.Visible = value = System.Windows.Forms.View.Details
			Next

			MyBase.View = value
		End Set
	End Property

	<DefaultValue(16)>
	Public Property SmallImageHeight() As Integer
		Get
			' Without an image list the height is reported as 16.
			Dim result = 16
			If SmallImageList IsNot Nothing Then
				result = SmallImageList.ImageSize.Height
			End If
			Return result
		End Get
		Set(ByVal value As Integer)
			' An ImageList is created on demand; the width stays 16 and only the height follows
			' the value.
			If SmallImageList Is Nothing Then SmallImageList = New ImageList()
			SmallImageList.ImageSize = New System.Drawing.Size(16, value)
			OnSmallImageHeightChanged(EventArgs.Empty)
		End Set
	End Property

	<DefaultValue(False)>
	Public Property PropagateContextMenus() As Boolean
		Get
			Return _propagateContextMenus
		End Get
		Set(ByVal value As Boolean)
			_propagateContextMenus = value
			OnPropagateContextMenusChanged(EventArgs.Empty)
		End Set
	End Property

	''' <summary>
	''' Color.Empty in any of these three colors makes SetItemSelectControl leave that color alone;
	''' each setter recolors the hosted controls at once.
	''' </summary>
	Private _selectedForeColor As Color = SystemColors.HighlightText
	Public Property SelectedTextColor() As Color
		Get
			Return _selectedForeColor
		End Get
		Set(ByVal value As Color)
			_selectedForeColor = value
			UpdateItemControls()
		End Set
	End Property

	Private _selectedBackColor As Color = SystemColors.Highlight
	Public Property SelectedBackColor() As Color
		Get
			Return _selectedBackColor
		End Get
		Set(ByVal value As Color)
			_selectedBackColor = value
			UpdateItemControls()
		End Set
	End Property

	''' <summary>
	''' Back color for selected rows while the list does not have focus.
	''' </summary>
	Private _backColor As Color = SystemColors.Control
	Public Property InactiveBackColor() As Color
		Get
			Return _backColor
		End Get
		Set(ByVal value As Color)
			_backColor = value
			UpdateItemControls()
		End Set
	End Property
#End Region

#Region "Ивенты"
	Public Event PropagateContextMenusChanged As EventHandler
	Public Event SmallImageHeightChanged As EventHandler
#End Region

#Region "Public методы"
	Public Sub DockControl(ByVal container As Control, ByVal containerColumn As Integer, ByVal containerRowValue As Integer)
		' DockStyle.Fill keeps the whole cell rectangle.
		DockControl(container, containerColumn, containerRowValue, DockStyle.Fill)
	End Sub

	Public Sub RemoveControl(ByVal control As Control)
		If control Is Nothing Then Throw New ArgumentNullException(StringDecryptor.DecodeString("", 5))

		' Only the first matching entry is removed, and Exit For is required because the list
		' changes during the enumeration; a control that is not docked is ignored.
		For Each entry As DockEntry In _itemsWithControls
			If entry.Control Is control Then
				RemoveItemControl(control)

				_itemsWithControls.Remove(entry)

				Exit For
			End If
		Next
	End Sub

	Public Function GetDockedControl(ByVal containerColumn As Integer, ByVal containerRowValue As Integer) As Control
		Dim result As Control = Nothing
		For Each entry As DockEntry In _itemsWithControls
			' Matches the item's current index, not the row given when docking, so the lookup
			' follows the item after rows shift; returns Nothing when no control is docked there.
			If entry.Item.Index = containerRowValue AndAlso entry.ColumnIndex = containerColumn Then
				result = entry.Control

				Exit For
			End If
		Next

		Return result
	End Function

	Public Sub RemoveItem(ByVal item As ListViewItem)
		If item Is Nothing Then Throw New ArgumentNullException(StringDecryptor.DecodeString("", 3))

		' An item that is not in this list has Index -1 and is rejected by RemoveItemAt.
		RemoveItemAt(item.Index)
	End Sub

	Public Sub RemoveItemAt(ByVal index As Integer)
		If index < 0 Then Throw New ArgumentOutOfRangeException(StringDecryptor.DecodeString("", 7))
		If index >= Items.Count Then Throw New ArgumentOutOfRangeException(StringDecryptor.DecodeString("", 7))

		Dim item As ListViewItem = Items(index)
		' Enumerates a copy because matching entries are removed inside the loop; the controls in
		' every column of the row are detached before the item itself goes.
		For Each entry As DockEntry In New ArrayList(_itemsWithControls)
			If entry.Item Is item Then
				RemoveItemControl(entry.Control)

				_itemsWithControls.Remove(entry)
			End If
		Next

		Items.RemoveAt(index)
	End Sub

	Public Sub Clear()
		' Walks backwards so RemoveAt does not shift entries still to be visited; only Items are
		' cleared and the columns stay.
		For i = _itemsWithControls.Count - 1 To 0 Step -1
			RemoveItemControl(DirectCast(_itemsWithControls(i), DockEntry).Control)

			_itemsWithControls.RemoveAt(i)
		Next

		Items.Clear()
	End Sub
#End Region

#Region "Защищенные методы"
	Protected Sub DockControl(ByVal control As Control, ByVal containerColumn As Integer, ByVal containerRowValue As Integer, ByVal dock As DockStyle)
		If control Is Nothing Then Throw New ArgumentNullException(StringDecryptor.DecodeString("", 0))
		' The column must be in 0 to Columns.Count - 1 and the row in 0 to Items.Count - 1, so
		' columns and items must exist before docking.
		If containerColumn < 0 OrElse containerColumn >= Me.Columns.Count Then Throw New ArgumentOutOfRangeException(StringDecryptor.DecodeString("", 4))
		If containerRowValue < 0 OrElse containerRowValue >= Me.Items.Count Then Throw New ArgumentOutOfRangeException(StringDecryptor.DecodeString("", 7))

		Dim entry As New DockEntry(control, containerColumn, containerRowValue, Me.Items(containerRowValue), dock)
		_itemsWithControls.Add(entry)

		' Hooks the control and makes it a child first, then places it in its cell at once instead
		' of waiting for the next paint.
		AddItemControl(control)
		SetItemControl(entry)
	End Sub

	''' <summary>
	''' Возвращает индексы столбцов в том порядке, в котором они указаны в заголовке
	''' </summary>
	Protected Function GetColumnOrder() As Int32()
		Dim result As Int32() = Nothing

		' Unmanaged buffer of one Int32 per column, the layout that LVM_GETCOLUMNORDERARRAY fills;
		' it is freed after both branches.
		Dim p = Marshal.AllocHGlobal(Marshal.SizeOf(GetType(Int32)) * Me.Columns.Count)

		' wParam is the column count and lParam the buffer; a non-zero return means the array was
		' written.
		Dim ow = SendMessage(Me.Handle, LVM_GETCOLUMNORDERARRAY, New IntPtr(Me.Columns.Count), p)
		'Заполняем массив, в случае успешности выполнения
		If Not ow.Equals(IntPtr.Zero) Then
			ReDim result(Me.Columns.Count - 1)
			' Example: with three columns and column 2 dragged to the front of the header, the
			' result is {2, 0, 1}.
			Marshal.Copy(p, result, 0, Me.Columns.Count)
		Else ' no answer to the list-view message (Mono's WinForms gives 0): the columns' display order says the same
			result = (From c As ColumnHeader In Me.Columns Order By c.DisplayIndex Select c.Index).ToArray()
		End If
		Marshal.FreeHGlobal(p)

		Return result
	End Function

	''' <summary>
	''' Возвращает прямоугольник подэлемента строки
	''' </summary>
	Protected Function GetSubItemBounds(ByVal item As ListViewItem, ByVal subItem As Integer) As Rectangle
		Dim result = Rectangle.Empty

		If item Is Nothing Then Throw New ArgumentNullException(StringDecryptor.DecodeString("", 0))
		Dim order = GetColumnOrder()
		If order Is Nothing Then Return result
		If subItem >= order.Length Then Throw New IndexOutOfRangeException(StringDecryptor.DecodeString("", 8))

		' The entire-row bounds already include horizontal scrolling, so the walk starts at the
		' row's visible left edge.
		Dim bounds = item.GetBounds(ItemBoundsPortion.Entire)
		Dim posX = bounds.Left

		Dim i = 0
		Dim c As ColumnHeader
		' Sums the widths of the columns shown before the target in header order. Example: order
		' {2, 0, 1}, widths 50, 100 and 80 for columns 2, 0 and 1, row left -10. For subItem 1
		' this gives x = -10 + 50 + 100 = 140 and width 80.
		While i < order.Length
			c = Columns(order(i))

			If c.Index = subItem Then Exit While

			posX += c.Width
			i += 1
		End While

		result = New Rectangle(posX, bounds.Top, Columns(order(i)).Width, bounds.Height)

		Return result
	End Function
#End Region

#Region "Обработка сообщений"
	Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
		Select Case m.Msg
			Case WM_PAINT
				'Контролы смещаются вместе со скроллом, поэтому при отрисовке
				'пересчитываем их положение
				If View = System.Windows.Forms.View.Details Then
					' Rows whose top lies in 0 to Height - 1 are laid out; only the top is
					' checked, so a partly visible last row is still placed.
					Dim userControlAreaHeight = Height
					For Each entry As DockEntry In _itemsWithControls
						Dim posY = entry.Item.Bounds.Top

						If posY >= 0 AndAlso posY < userControlAreaHeight Then
							SetItemControl(entry)
							SetItemSelectControl(entry)
						ElseIf entry.Control.Visible Then 'Элемент оказался вне области листвью
							' Focus moves back to the list first, so it does not stay on a control
							' that is being hidden.
							If entry.Control.Focused Then Focus()
							entry.Control.Visible = False
						End If
					Next
				End If
			Case WM_MOUSEWHEEL, WM_VSCROLL, WM_HSCROLL
				' Scrolling shifts rows without moving child controls, so a repaint is forced and
				' the WM_PAINT branch realigns them.
				Invalidate()
		End Select

		' Positioning runs before the base call, so the controls are already moved when the list
		' paints.
		MyBase.WndProc(m)
	End Sub
#End Region

#Region "Перегрузки"
	Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
		Try
			' Exceptions from base painting are passed to ErrorLogger.b instead of leaving
			' OnPaint.
			MyBase.OnPaint(e)
		Catch ex As Exception
			ErrorLogger.b(ex)
		End Try
	End Sub

	Protected Overridable Sub OnPropagateContextMenusChanged(ByVal e As System.EventArgs)
		' Fills menus on the hosted controls before the event is raised.
		UpdateItemContextMenu()

		RaiseEvent PropagateContextMenusChanged(Me, e)
	End Sub

	Protected Overridable Sub OnSmallImageHeightChanged(ByVal e As System.EventArgs)
		RaiseEvent SmallImageHeightChanged(Me, e)
	End Sub

	Protected Overrides Sub OnGotFocus(ByVal e As System.EventArgs)
		' Focus decides between the selected and the inactive colors, so the controls are
		' recolored on every focus change.
		UpdateItemControls()

		MyBase.OnGotFocus(e)
	End Sub

	Protected Overrides Sub OnLostFocus(ByVal e As System.EventArgs)
		UpdateItemControls()

		MyBase.OnLostFocus(e)
	End Sub

	Protected Overrides Sub OnContextMenuChanged(ByVal e As EventArgs)
		' Hands the new menu to controls that have none, when propagation is on.
		UpdateItemContextMenu()

		MyBase.OnContextMenuChanged(e)
	End Sub

	Protected Overrides Sub OnCursorChanged(ByVal e As EventArgs)
		' Controls still at the default cursor take the new one.
		UpdateItemControlsCursor()

		MyBase.OnCursorChanged(e)
	End Sub
#End Region

#Region "Обработка eventов"
	Private Sub AddItemControl(ByVal control As Control)
		' MouseDown goes to ListView_Scroll, Click and GotFocus both select the row, and
		' DoubleClick is raised again by the list.
		AddHandler control.MouseDown, _scrollEventNeeded
		AddHandler control.Click, _selectEventNeeded
		AddHandler control.DoubleClick, _doubleClickEventNeeded
		AddHandler control.GotFocus, _selectEventNeeded

		' A control's own menu or non-default cursor is kept; only missing ones are filled from
		' the list.
		If PropagateContextMenus Then
			If control.ContextMenu Is Nothing Then
				control.ContextMenu = Me.ContextMenu
			End If
		End If

		If control.Cursor = Cursors.Default Then
			control.Cursor = Me.Cursor
		End If

		' As a child of the list, the control lives in the list's client coordinates, the space
		' GetSubItemBounds works in.
		Controls.Add(control)
	End Sub

	Private Sub RemoveItemControl(ByVal control As Control)
		Controls.Remove(control)

		RemoveHandler control.MouseDown, _scrollEventNeeded
		RemoveHandler control.Click, _selectEventNeeded
		RemoveHandler control.DoubleClick, _doubleClickEventNeeded
		RemoveHandler control.GotFocus, _selectEventNeeded

		' The menu and cursor are cleared only if they are still the ones taken from the list.
		If control.ContextMenu Is Me.ContextMenu Then
			control.ContextMenu = Nothing
		End If

		If control.Cursor = Me.Cursor Then
			control.Cursor = Cursors.Default
		End If
	End Sub

	''' <summary>
	''' Перемещение и выбор controls отображаемых в подэлемент
	''' </summary>
	Private Sub SetItemControl(ByVal entry As DockEntry)
		Dim bounds = GetSubItemBounds(entry.Item, entry.ColumnIndex)
		' While the header is shown, a cell whose top is under Font.Height is treated as lying
		' beneath the header, and its control is hidden.
		If HeaderStyle <> ColumnHeaderStyle.None AndAlso bounds.Top < Font.Height Then
			If entry.Control.Focused Then Focus()
			entry.Control.Visible = False
			Return
		End If

		' Fill keeps the full cell. Example: a cell at (140, 40) sized 100 by 20 and a 30-wide
		' control docked Right give an offset of 70 and bounds (210, 40, 30, 20).
		Select Case entry.Dock
			Case DockStyle.Top
				bounds.Height = entry.Control.Height
			Case DockStyle.Left
				bounds.Width = entry.Control.Width
			Case DockStyle.Right
				bounds.Offset(bounds.Width - entry.Control.Width, 0)
				bounds.Width = entry.Control.Width
			Case DockStyle.Bottom
				bounds.Offset(0, bounds.Height - entry.Control.Height)
				bounds.Height = entry.Control.Height
			Case DockStyle.None
				' None puts the control at the cell's top-left corner with its own size.
				bounds.Size = entry.Control.Size
		End Select

		entry.Control.Bounds = bounds
		entry.Control.Visible = True
	End Sub

	Private Sub UpdateItemControls()

		For Each entry As DockEntry In _itemsWithControls
			SetItemSelectControl(entry)
		Next
	End Sub

	Private Sub SetItemSelectControl(ByVal entry As DockEntry)
		' Without FullRowSelect only column 0 shows the row highlight, so controls in other
		' columns are not tinted.
		If FullRowSelect OrElse entry.ColumnIndex = 0 Then
			' A selected row is tinted when the list is focused, or when it is unfocused with
			' HideSelection off.
			If entry.Item.Selected AndAlso (Not HideSelection OrElse Focused) Then
				If Focused Then
					If SelectedTextColor <> Color.Empty Then entry.Control.ForeColor = SelectedTextColor
					If SelectedBackColor <> Color.Empty Then entry.Control.BackColor = SelectedBackColor
				Else
					' An unfocused selection keeps the normal text color and uses
					' InactiveBackColor.
					If SelectedTextColor <> Color.Empty Then entry.Control.ResetForeColor()
					If InactiveBackColor <> Color.Empty Then entry.Control.BackColor = InactiveBackColor
				End If
				Return
			End If
		End If

		' Every other case resets the colors this method manages.
		If SelectedTextColor <> Color.Empty Then entry.Control.ResetForeColor()
		If SelectedBackColor <> Color.Empty OrElse InactiveBackColor <> Color.Empty Then entry.Control.ResetBackColor()
	End Sub

	Private Sub UpdateItemContextMenu()

		If Not PropagateContextMenus Then Exit Sub

		For Each entry As DockEntry In _itemsWithControls
			If entry.Control.ContextMenu Is Nothing Then entry.Control.ContextMenu = Me.ContextMenu
		Next
	End Sub

	Private Sub UpdateItemControlsCursor()

		For Each entry As DockEntry In _itemsWithControls
			If entry.Control.Cursor = Cursors.Default Then
				entry.Control.Cursor = Me.Cursor
			End If
		Next
	End Sub

	Private Sub SelectRow(ByVal entry As DockEntry)
		BeginUpdate()

		Dim control = (ModifierKeys And Keys.Control) = Keys.Control
		Dim shift = (ModifierKeys And Keys.Shift) = Keys.Shift

		'Сбрасываем выделение, если не поддерживается мультивыделение или не нажат Ctrl
		If Not MultiSelect OrElse Not control Then
			' Without Ctrl, the selection is cleared unless the clicked row is already selected
			' and the press was a right-click; that keeps a multiple selection for a context menu.
			If Not entry.Item.Selected OrElse (SelectedItems.Count > 0 AndAlso _mouseButtonsOnScroll <> System.Windows.Forms.MouseButtons.Right) Then SelectedItems.Clear()
		End If

		If PropagateContextMenus Then Focus()
		If shift AndAlso FocusedItem IsNot Nothing Then

			' Shift selects from the focused item up to, but not including, the clicked row; with
			' Ctrl the range copies the focused item's state. Example: focused row 2 and clicked
			' row 5 set rows 2, 3 and 4 in the loop, and row 5 below.
			Dim from = FocusedItem.Index
			Dim [to] = entry.Item.Index
			Dim it = from
			Dim inversion = FocusedItem.Selected
			While it <> [to]
				If Not control Then
					Me.Items(it).Selected = True
				Else
					Me.Items(it).Selected = inversion
				End If

				it += If(from < [to], 1, -1)
			End While
		End If

		' Under Shift the focused item stays as the range anchor; Ctrl toggles the clicked row.
		If Not shift Then entry.Item.Focused = True
		If Not control Then
			entry.Item.Selected = True
		Else
			entry.Item.Selected = Not entry.Item.Selected
		End If

		EndUpdate()
	End Sub

	Private Sub ListView_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
		_mouseButtonsOnScroll = e.Button

		' Only right-button presses change the selection here; for other buttons the row is
		' selected later by the Click handler.
		If e.Button <> System.Windows.Forms.MouseButtons.Right Then Exit Sub

		Dim source = TryCast(sender, Control)

		' Adding the control's position to its local coordinates gives list coordinates. Example:
		' a control at (140, 40) pressed at (5, 3) gives GetItemAt(145, 43).
		Dim item = GetItemAt(e.X + source.Left, e.Y + source.Top)
		' Pressing on an already selected row keeps the whole current selection.
		If item Is Nothing OrElse item.Selected Then Exit Sub

		BeginUpdate()

		SelectedItems.Clear()
		item.Selected = True

		EndUpdate()
	End Sub

	Private Sub ListView_Selected(ByVal sender As Object, ByVal e As EventArgs)
		' Linear search for the sender's entry; a sender without an entry is ignored.
		For Each entry As DockEntry In _itemsWithControls
			If entry.Control Is sender Then
				SelectRow(entry)

				Exit For
			End If
		Next
	End Sub

	Private Sub ListView_DoubleClick(ByVal sender As Object, ByVal e As EventArgs)
		' Raised again with empty args as the list's own DoubleClick, so the list's handlers also
		' see double-clicks on hosted controls.
		OnDoubleClick(EventArgs.Empty)
	End Sub
#End Region

End Class
