' Presents an ISelectTweaker as a group of check boxes, one for each IBooleanTweaker in its
' Values; clicking a box sets that tweaker True and then reads all of them again. Assigning
' SelectTweaker builds the boxes and calls LoadState, which styles each box from its tweaker's
' value and returns the last one found True. That result is kept so Restore can set it True again.
' RefreshValue and every click also run LoadState, and _isLoading decides whether LoadState may
' tick boxes. The control registers with ControlRegistry as an IRestorable.
Imports DevExpress.XtraEditors
Imports Interfaces
Imports Localizator

Public NotInheritable Class SelectTweakerControl
    Implements IRestorable, IRefreshable

    ''' <summary>
    ''' The tweaker that was True when SelectTweaker was assigned, or Nothing if none was; Restore
    ''' sets it True again.
    ''' </summary>
    Private _firstTweaker As IBooleanTweaker
    Private _modified As Boolean
    ''' <summary>
    ''' Starts True; LoadState ticks a box only while this is set.
    ''' </summary>
    Private _isLoading As Boolean = True

    Private ReadOnly _checkedEdits As List(Of CheckEdit)

    Private ReadOnly _tip As New ToolTip

    Private _owner As ISelectTweaker

    Public Sub New()
        InitializeComponent()
        Translate()
        DoubleBuffered = True
        _checkedEdits = New List(Of CheckEdit)

        ControlRegistry.Register(CType(Me, IRestorable))

        lbSelectHeader.ForeColor = Theme.HeaderColor
    End Sub

    Private Sub Translate()
        lNoItems.Text = SG.Tr("No items", 1187)
    End Sub

    Public Property SelectTweaker() As ISelectTweaker
        Set(value As ISelectTweaker)
            Try
                lbSelectHeader.Text = Nothing
                _owner = value
                ' Old boxes are dropped from the list here; the layout panel is cleared further
                ' down, once new boxes exist.
                _checkedEdits.Clear()

                If _owner Is Nothing Then
                    lNoItems.Visible = True
                    Exit Property
                End If

                Enabled = Not VistaOnlyAttribute.IsVistaOnly(_owner)

                lbSelectHeader.Text = _owner.Name
                For Each tweaker As IBooleanTweaker In _owner.Values
                    Dim cb As New CheckEdit
                    Try
                        cb.Properties.CheckStyle = True
                        cb.Properties.Appearance.Options.UseForeColor = True
                        cb.Properties.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.Default
                        cb.Properties.LookAndFeel.SkinName = StringDecryptor.DecodeString("", 6)
                        cb.Properties.LookAndFeel.UseDefaultLookAndFeel = False
                        ' Width is the measured width of the name plus 35 pixels, and the height
                        ' is fixed at 20.
                        cb.Size = New Size(TextMeasure.GetTextWidth(cb.Font, tweaker.Name) + 35, 20)

                        If Enabled = False Then ForeColor = Color.Gray Else cb.ForeColor = Theme.NormalColor
                    Catch ex As Exception
                        ' A styling failure is only a warning; the box is still tagged, hooked and
                        ' added below.
                        ErrorLogger.Warn(ex)
                    End Try
                    ' Tag links each box to its tweaker for LoadState and the click handler.
                    cb.Tag = tweaker
                    _tip.SetToolTip(cb, tweaker.Description)
                    ' Hooked to Click rather than CheckedChanged, so EditValue changes inside
                    ' LoadState write nothing back.
                    AddHandler cb.Click, AddressOf Restore_CheckedChanged
                    _checkedEdits.Add(cb)
                Next
                ' An empty Values array shows the "No items" label and hides the panel.
                lNoItems.Visible = _owner.Values.Length = 0
                llCotrols.Visible = _owner.Values.Length > 0
                _isLoading = True
                ' Runs with _isLoading set, so the box of each True tweaker is ticked before the
                ' boxes are placed in the panel.
                _firstTweaker = LoadState()
                llCotrols.Controls.Clear()
                llCotrols.Controls.AddRange(_checkedEdits.ToArray)
                _isLoading = False
            Catch ex As Exception
                ErrorLogger.Warn(ex)
            End Try
        End Set
        Private Get
            Return _owner
        End Get
    End Property

    ''' <summary>
    ''' Reads each tweaker's Value, sets the box text, font and colour to match, and returns the
    ''' last tweaker found True, or Nothing. Example: values False, True, True return the third
    ''' tweaker. A Value that throws is logged and treated as False.
    ''' </summary>
    Private Function LoadState() As IBooleanTweaker
        Dim current As IBooleanTweaker = Nothing

        For Each cb As CheckEdit In _checkedEdits
            Dim tweaker = CType(cb.Tag, IBooleanTweaker)
            Dim val As Boolean = False
            Try
                val = tweaker.Value
            Catch ex As Exception
                ErrorLogger.Log(ex)
            End Try

            cb.Text = tweaker.Name
            If val Then
                Try
                    cb.Font = New Font(cb.Font, FontStyle.Bold)
                    If Enabled = False Then ForeColor = Color.Gray Else cb.ForeColor = Theme.CheckedColor
                    ' Outside loading, a True box keeps the state its click gave it.
                    If _isLoading Then cb.EditValue = True
                Catch ex As Exception
                    ErrorLogger.Warn(ex)
                End Try
                current = tweaker
            Else
                cb.Font = New Font(cb.Font, FontStyle.Regular)
                If Enabled = False Then ForeColor = Color.Gray Else cb.ForeColor = Theme.UncheckedColor
                ' Boxes of False tweakers are always unticked, whether loading or not.
                cb.EditValue = False
            End If
        Next
        Return current
    End Function

    Public ReadOnly Property CheckedTweaker() As IBooleanTweaker
        Get
            ' Reads Values again and returns the first True tweaker, whereas LoadState keeps the
            ' last; returns Nothing when none is True.
            For Each o As IBooleanTweaker In Me.SelectTweaker.Values
                If o.Value Then Return o
            Next
            Return Nothing
        End Get
    End Property

    Public Function IsModified() As Boolean Implements IRestorable.IsModified
        ' Set by any click and cleared only by Restore.
        Return _modified
    End Function

    Public Sub Restore() Implements IRestorable.Restore
        ' Only the original choice is set True; the other tweakers are not touched here, and the
        ' boxes update on the next RefreshValue.
        If _firstTweaker IsNot Nothing Then _firstTweaker.Value = True
        _modified = False
    End Sub

    Public Sub RefreshValue() Implements IRefreshable.RefreshValue
        If _owner Is Nothing Then Return
        _isLoading = True
        LoadState()
        _isLoading = False
    End Sub

    Private Sub Restore_CheckedChanged(sender As Object, e As EventArgs)
        Try
            _modified = True
            Dim tweaker = CType(CType(sender, CheckEdit).Tag, IBooleanTweaker)
            ' Only the clicked tweaker is written; LoadState then shows whatever all the tweakers
            ' report afterwards.
            tweaker.Value = True
            LoadState()
        Catch ex As Exception
            ErrorLogger.Show(ex)
        End Try

    End Sub

End Class
