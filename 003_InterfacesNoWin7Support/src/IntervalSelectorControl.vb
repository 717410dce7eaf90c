' Shows an IIntervalSelecter as a row of check boxes, one for each value from MinVal to MaxVal in
' steps of Step, and writes the value of a clicked box back to the selecter. Assigning Interval
' records the starting value for Restore, builds the boxes and calls ChangeState to highlight the
' box nearest the current value. RefreshValue and every click run ChangeState again. The control
' registers with ControlRegistry as an IRestorable, and _loading decides whether ChangeState may
' tick the matching box.
Imports DevExpress.XtraEditors
Imports Interfaces

Public Class IntervalSelectorControl
    Implements IRestorable, IRefreshable

    Private _previousData As Integer
    Private _isModified As Boolean
    Private _loading As Boolean
    ''' <summary>
    ''' Boxes created by the Interval setter in ascending value order; ChangeState walks this list.
    ''' </summary>
    Private ReadOnly cbs As List(Of CheckEdit)
    Private _owner As IIntervalSelecter

    ''' <summary>
    ''' One tooltip object shared by every instance of this control.
    ''' </summary>
    Private Shared ReadOnly Tip As New ToolTip()

    Public Sub New()
        InitializeComponent()

        Me.BackColor = Color.Transparent
        Me.ForeColor = Theme.HeaderColor
        cbs = New List(Of CheckEdit)

        ControlRegistry.Register(CType(Me, IRestorable))
        lIntervalHeader.ForeColor = Theme.HeaderColor
    End Sub

    Public Property Interval() As IIntervalSelecter
        Set(value As IIntervalSelecter)

            Try
                ' The header is cleared first, so a Nothing or failing selecter leaves no stale
                ' text.
                lIntervalHeader.Text = Nothing

                _owner = value
                If _owner Is Nothing Then Return

                Enabled = Not VistaOnlyAttribute.IsVistaOnly(_owner)

                PackLoad(_owner)

                lIntervalHeader.Text = _owner.Name

                Tip.SetToolTip(lIntervalHeader, _owner.Name)

                ' Example: MinVal 0, MaxVal 60 and Step 15 give boxes 0, 15, 30, 45 and 60. Step
                ' must be positive or the loop never ends.
                Dim i As Integer = _owner.MinVal
                Do While i <= _owner.MaxVal
                    Dim cb As New CheckEdit

                    cb.Properties.CheckStyle = True

                    cb.ForeColor = Theme.UncheckedColor
                    cb.Properties.Appearance.Options.UseForeColor = True
                    cb.Properties.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.Default
                    cb.Properties.LookAndFeel.SkinName = StringDecryptor.DecodeString("", 5)
                    cb.Properties.LookAndFeel.UseDefaultLookAndFeel = False

                    cb.AutoSize = True

                    ' Tag holds the boxed Integer that the click handler unboxes with DirectCast.
                    cb.Tag = i
                    cb.Text = i.ToString
                    ' Hooked to Click rather than CheckedChanged, so EditValue changes made by
                    ' ChangeState write nothing back to the selecter.
                    AddHandler cb.Click, AddressOf Restore_CheckedChanged
                    Tip.SetToolTip(cb, _owner.Description)

                    cbs.Add(cb)
                    ControlLayout.Controls.Add(cb)
                    i += _owner.Step
                Loop
                ' Only while this flag is set may ChangeState tick the matching box.
                _loading = True
                ChangeState()
                _loading = False
            Catch ex As Exception
                ErrorLogger.Log(ex)
            End Try
        End Set
        Get
            Return _owner
        End Get
    End Property

    Public Function IsModified() As Boolean Implements IRestorable.IsModified
        ' Set by any click and cleared only by Restore, with no comparison against the current
        ' value.
        Return _isModified
    End Function

    Public Sub Restore() Implements IRestorable.Restore
        ' Writes the value captured at load; the boxes are not re-highlighted until RefreshValue
        ' runs.
        _owner.Value = _previousData
        _isModified = False
    End Sub

    Public Sub RefreshValue() Implements IRefreshable.RefreshValue
        If _owner Is Nothing Then Return
        _loading = True
        ChangeState()
        _loading = False
    End Sub

    Private Sub PackLoad(tweaker As IIntervalSelecter)
        Try
            ' If reading fails, _previousData keeps its earlier value, which is 0 on the first
            ' load.
            _previousData = tweaker.Value
        Catch ex As Exception
            ErrorLogger.Log(ex)
        End Try
    End Sub

    Private Sub Restore_CheckedChanged(sender As Object, e As EventArgs)
        Try
            _isModified = True
            _owner.Value = DirectCast(CType(sender, CheckEdit).Tag, Integer)
            ChangeState()
        Catch ex As Exception
            ErrorLogger.Show(ex)
        End Try
    End Sub

    Private Sub ChangeState()
        Try
            Dim value As Integer = _owner.Value

            For Each cb As CheckEdit In cbs
                Try
                    cb.Text = cb.Tag.ToString

                    ' A box is highlighted when its value lies within half a Step of the current
                    ' value, including the upper boundary. Example: with Step 15 the half is 7;
                    ' for value 22, box 15 differs by exactly 7 and matches through the second
                    ' test, while box 30 differs by 8 and does not. With Step 1 the half is 0, so
                    ' only an exact value matches.
                    If Math.Abs(value - Convert.ToInt32(cb.Tag)) < _owner.Step \ 2 OrElse value - Convert.ToInt32(cb.Tag) = _owner.Step \ 2 Then
                        cb.Font = New Font(cb.Font, FontStyle.Bold)
                        cb.ForeColor = Theme.CheckedColor

                        ' Outside loading, the matching box keeps whatever state the click gave
                        ' it; unmatched boxes are always cleared.
                        If _loading Then cb.EditValue = True
                    Else
                        cb.Font = New Font(cb.Font, FontStyle.Regular)
                        cb.ForeColor = Theme.UncheckedColor

                        cb.EditValue = False
                    End If
                Catch
                End Try
            Next
        Catch ex As Exception
            ErrorLogger.Log(ex)
        End Try
    End Sub
End Class
