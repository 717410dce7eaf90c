' Binds a check box to an IBooleanTweaker. Assigning Tweaker loads the tweaker's name, value and
' description into the box, either at once or through a queued thread-pool callback that marshals
' back to the UI thread. User toggles write Checked back to the tweaker. The box registers with
' ControlRegistry as an IRestorable and keeps the value read at load, so Restore can write it
' back. The _loading flag is raised whenever code sets Checked, so the CheckedChanged handler
' skips the write-back during loads and refreshes.
Imports System.ComponentModel
Imports System.Threading
Imports Interfaces

Public Class BooleanTweakCheckBox
    Implements IRestorable, IRefreshable

    Private ReadOnly _tip As ToolTip
    ''' <summary>
    ''' Tweaker value captured by UpdateDisplay; Restore writes it back and IsModified compares the
    ''' current value against it.
    ''' </summary>
    Private _previousData As Boolean
    ''' <summary>
    ''' Raised while code sets Checked so CheckedChanged_Event returns before writing to the
    ''' tweaker; inside that handler it also stops a nested CheckedChanged from re-entering.
    ''' </summary>
    Private _loading As Boolean
    Private _isModified As Boolean
    ''' <summary>
    ''' Only read when Tweaker is assigned, so it must already be set at that moment to take effect.
    ''' </summary>
    Private _runInBackground As Boolean
    Private _tweaker As IBooleanTweaker

    Public Sub New()
        InitializeComponent()

        Try
            ' Registration comes before the styling steps, so the box is registered even if a
            ' later step throws; every exception in this block is caught and discarded.
            ControlRegistry.Register(CType(Me, IRestorable))

            Width = 300
            _tip = New ToolTip()

            Me.Properties.Appearance.Options.UseForeColor = True
            Me.Properties.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.Default
            Me.MaximumSize = New Size(1000, 30)
            Me.Properties.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap

            If Enabled = False Then Me.ForeColor = Color.Gray Else Me.ForeColor = Theme.UncheckedColor

            Me.Properties.LookAndFeel.SkinName = StringDecryptor.DecodeString("", 7)
            Me.Properties.LookAndFeel.UseDefaultLookAndFeel = False
            AddHandler CheckedChanged, AddressOf CheckedChanged_Event
        Catch ex As Exception
        End Try
    End Sub

    Public Property IsPersistent() As Boolean
        Set(value As Boolean)
        End Set
        Get
            ' The getter always returns True, whatever was assigned.
            Return True
        End Get
    End Property

    Public Property Tweaker() As IBooleanTweaker
        Get
            Return _tweaker
        End Get
        Set(value As IBooleanTweaker)
            _tweaker = value
            ' Assigning Nothing clears the tweaker but leaves the current text, value and tooltip
            ' on screen.
            If _tweaker Is Nothing Then Exit Property
            ' The box is disabled when VistaOnlyAttribute.IsVistaOnly returns True for the
            ' tweaker.
            Enabled = Not VistaOnlyAttribute.IsVistaOnly(_tweaker)

            If _runInBackground = True Then
                ' The queued callback only defers the load; UpdateDisplayCallback then runs
                ' UpdateDisplay on the UI thread through Invoke when needed.
                ThreadPool.QueueUserWorkItem(AddressOf UpdateDisplayCallback)
            Else
                UpdateDisplay()
            End If
        End Set
    End Property

    <Browsable(False)>
    Public Property RunInBackground() As Boolean
        Get
            Return _runInBackground
        End Get
        Set(value As Boolean)
            _runInBackground = value
        End Set
    End Property

    Public Function IsModified() As Boolean Implements IRestorable.IsModified
        ' Example: loaded False and the user checks the box, so the value is True and this returns
        ' True; if the user unchecks it again, it returns False even though _isModified stays set.
        Return _isModified AndAlso _previousData <> _tweaker.Value
    End Function

    Public Sub Restore() Implements IRestorable.Restore
        ' Only the tweaker is written; Checked keeps showing the old state until RefreshValue
        ' reads it again.
        _tweaker.Value = _previousData
        _isModified = False
    End Sub

    Private Sub CheckedChanged_Event(sender As Object, e As EventArgs)
        ' This is set before the _loading test, so changes made by code during a load also mark
        ' the box; IsModified's value comparison filters those out.
        _isModified = True

        If _loading Then Return
        _loading = True

        If _tweaker IsNot Nothing Then
            Try
                _tweaker.Value = Checked
                If Enabled = False Then
                    ForeColor = Color.Gray
                ElseIf Checked = True Then
                    ForeColor = Theme.CheckedColor
                Else
                    ForeColor = Theme.UncheckedColor
                End If
            Catch ex As Exception
                ' A failed write is shown to the user, and Checked stays as the user left it.
                ErrorLogger.Show(ex)
            End Try
        End If
        _loading = False
    End Sub

    Public Sub RefreshValue() Implements IRefreshable.RefreshValue
        If _tweaker Is Nothing Then Return

        _loading = True

        Checked = _tweaker.Value

        _loading = False
    End Sub

    Public Sub UpdateDisplay()
        _loading = True

        Try
            ' Text keeps its previous value when the name is Nothing.
            If _tweaker.Name IsNot Nothing Then Text = _tweaker.Name

            ' Read before Checked is set, this becomes the baseline for IsModified and Restore.
            _previousData = _tweaker.Value
            Checked = _tweaker.Value

            ' The tooltip falls back to the name when the description is Nothing or empty.
            If String.IsNullOrEmpty(_tweaker.Description) = False Then
                _tip.SetToolTip(Me, _tweaker.Description)
            Else
                _tip.SetToolTip(Me, _tweaker.Name)
            End If
        Catch ex As Exception
            ErrorLogger.Log(String.Format("Tweak {0} doesn't contains header text (returns null). Please, contact developers. Exception:{1}", _tweaker.Name, ex))
            ' Any exception while reading the tweaker disables the box; _loading is still reset
            ' below because the reset sits outside the Try.
            Enabled = False
        End Try

        ' Only the disabled colour is applied here; the checked and unchecked colours come from
        ' CheckedChanged_Event, which returns early while _loading is set.
        If Enabled = False Then ForeColor = Color.Gray

        _loading = False
    End Sub

    Private Sub UpdateDisplayCallback(state As Object)
        ' Runs on a thread-pool thread; Invoke blocks it until UpdateDisplay finishes on the UI
        ' thread.
        If InvokeRequired Then Invoke(New MethodInvoker(AddressOf UpdateDisplay)) Else UpdateDisplay()
    End Sub

End Class
