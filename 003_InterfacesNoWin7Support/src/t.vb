' Lets the user pick a folder for a tweaker and undo the choice. Setting Tweaker fills the label,
' the path link and the tooltip from it, and remembers the original value. Clicking the link opens
' a folder dialog whose result is written to the tweaker and shown. Restore writes the original
' value back and clears the modified flag, while RefreshValue rereads the tweaker into the link.
Imports INT
Imports Interfaces

Public Class FolderBrowseControl
    Inherits UserControl
    Implements IRestorable, IRefreshable

    Private m_Value As String
    Private m_OriginalValue As String
    Private m_Modified As Boolean
    Private m_ToolTip As ToolTip
    Private m_Tweaker As IFolderTweaker

    Public Sub New()
        InitializeComponent()
        m_ToolTip = New ToolTip()

        ControlRegistry.AddObject(Me)

        Me.m_Label.ForeColor = Theme.FormControlsText
        Me.m_LinkLabel.LinkColor = Theme.Blue
    End Sub

    Public Property LabelText() As String
        Get
            Return Me.m_Label.Text
        End Get
        Set(value As String)
            Me.m_Label.Text = value
        End Set
    End Property

    Public Property SelectedPath() As String
        Get
            Return m_Value
        End Get
        Set(value As String)
            m_Value = value
            ' Empty or whitespace paths show a localized prompt on the link, though the raw value
            ' is still kept and returned.
            If m_Value Is Nothing OrElse m_Value.Trim().Length = 0 Then
                Me.m_LinkLabel.Text = Localizator.SG.Tr(LNG.FOLDER_CHOOSE_FOLDER, 1177, New Object() {})
            Else
                Me.m_LinkLabel.Text = value
            End If
        End Set
    End Property

    Public Property Tweaker() As IFolderTweaker
        Get
            Return m_Tweaker
        End Get
        Set(value As IFolderTweaker)
            m_Tweaker = value
            If m_Tweaker Is Nothing Then
                Return
            End If
            ' The control is disabled when IsVistaOnly reports true for the tweaker; this runs
            ' before the reads below, which may fail and leave the fields partly filled.
            Me.Enabled = Not VistaOnlyAttribute.IsVistaOnly(m_Tweaker)

            Try
                Me.LabelText = m_Tweaker.Name
                Me.SelectedPath = m_Tweaker.Value
                m_OriginalValue = Me.SelectedPath
                Me.m_ToolTip.SetToolTip(Me, m_Tweaker.Description)
            Catch ex As Exception
                ErrorLogger.AddException(ex)
            End Try
        End Set
    End Property

    Public Function IsModified() As Boolean Implements IRestorable.IsModified
        Return m_Modified
    End Function

    Public Sub Restore() Implements IRestorable.Restore
        ' Needs Tweaker to be set; the link text changes only after RefreshValue rereads the
        ' tweaker.
        Me.m_Tweaker.Value = Me.m_OriginalValue
        Me.m_Modified = False
    End Sub

    Public Sub RefreshValue() Implements IRefreshable.RefreshValue
        If Me.m_Tweaker Is Nothing Then
            Return
        End If
        Me.SelectedPath = m_Tweaker.Value
    End Sub

    Private Sub m_LinkLabel_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs)
        Try
            Dim d = New FolderBrowserDialog()
            d.SelectedPath = Me.SelectedPath
            d.ShowNewFolderButton = True
            d.Description = Me.LabelText

            If d.ShowDialog() <> DialogResult.OK Then
                Return
            End If

            ' Marked modified on any OK, even when the same folder is chosen again.
            Me.m_Modified = True
            If m_Tweaker IsNot Nothing Then
                m_Tweaker.Value = d.SelectedPath
            End If

            Me.SelectedPath = d.SelectedPath
        Catch ex As Exception
            ErrorLogger.AddException(ex)
        End Try
    End Sub
End Class

Public Class EmptyEventArgs
    Inherits EventArgs
End Class
