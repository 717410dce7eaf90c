''' <summary>
''' Shows one AlertItem as a titled bar with a message, a close button and an action button, with
''' the caption coloured by severity (Information light blue, Hint and Notice navy, Warning maroon,
''' Critical red, otherwise BackColor). Setting Item hides the close button for non-closable alerts
''' and moves the action button into its place. With neither Action nor ActionHandler, the action
''' button is hidden and close is forced visible. Clicking the action raises ActionInvoked first
''' when CloseAfterAction is set, then runs Action, or else ActionHandler with ActionArguments. The
''' shared ShowHint flag is cleared on a click or a mouse move over the title.
''' </summary>
Public Class MessageBar
    Public Event CloseClicked As EventHandler
    Public Event ActionInvoked As EventHandler

    Public Sub New(ByVal alert As AlertItem)


        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ApplyTranslations()

        ' Add any initialization after the InitializeComponent() call.
        Me.Item = alert
        OnResize(EventArgs.Empty)

    End Sub

    Private Sub ApplyTranslations()

        CloseButton.ToolTip = Localizator.SG.Tr(StringDecryptor.DecodeString("", 6), 1011)
        ActionButton.Text = Localizator.SG.Tr(StringDecryptor.DecodeString("", 3), 1851)
        TitleGroup.Text = Localizator.SG.Tr(StringDecryptor.DecodeString("", 7), 1852)
    End Sub

    Private m_Item As AlertItem
    Public Property Item() As AlertItem
        Get
            Return m_Item
        End Get
        Set(ByVal value As AlertItem)
            m_Item = value
            TitleGroup.Text = m_Item.Title
            MessageLabel.Text = m_Item.Message

            CloseButton.Visible = m_Item.CanClose

            If Not m_Item.CanClose Then
                ActionButton.Location = New Point(CloseButton.Right - ActionButton.Width, CloseButton.Top)
            End If

            ActionButton.Text = m_Item.ActionText
            If m_Item.Action Is Nothing Then
                If m_Item.ActionHandler Is Nothing Then
                    ActionButton.Visible = False
                    CloseButton.Visible = True
                End If
            End If

            TitleGroup.AppearanceCaption.ForeColor = GetCaptionColor()

        End Set
    End Property

    Public ReadOnly Property a() As AlertItem
        Get
            Return m_Item
        End Get
    End Property

    Private Function GetCaptionColor() As Color
        Select Case m_Item.Severity
            Case AlertSeverity.Information
                Return Color.LightBlue
            Case AlertSeverity.Hint
                Return Color.Navy
            Case AlertSeverity.Notice
                Return Color.Navy
            Case AlertSeverity.Warning
                Return Color.Maroon
            Case AlertSeverity.Critical
                Return Color.Red
            Case Else
                Return BackColor
        End Select
    End Function

    Private Sub CloseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        RaiseEvent CloseClicked(Me, EventArgs.Empty)
    End Sub

    Private Sub ActionButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ActionButton.Click
        If m_Item Is Nothing Then Return
        If m_Item.CloseAfterAction Then
            RaiseEvent ActionInvoked(Me, EventArgs.Empty)
        End If

        If m_Item.Action IsNot Nothing Then
            m_Item.Action.Invoke()
        Else
            m_Item.ActionHandler.Invoke(CType(m_Item.ActionArguments, Object()))
        End If
    End Sub

    Private Sub MessageBar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Click
        ShowHint = False
    End Sub

    Private Sub TitleGroup_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TitleGroup.MouseMove
        ShowHint = False
    End Sub

    Public Shared ShowHint As Boolean = True

End Class
