' Lays out collapsible panels in a scrolling vertical stack below a title label, keeping a 2-pixel
' gap between panels. Panels are held in m_Panels in display order. AddPanels positions them, adds
' them as child controls and subscribes to their size and open/close events, so that any change
' moves the panels below it. SetItems must unsubscribe and remove the old set before AddPanels
' takes the new one. The class also draws a shared background image, forwards Load to child panels
' that are IListHost, and recursively calls RefreshValue on any IRefreshable control.
Imports Interfaces

Public Class ItemStackPanel
    Implements IListHost
#Region "constants"

    Private Const PanelSpacing As Integer = 2
#End Region

#Region "properties"

    Public Property IsBusy As Boolean Implements IListHost.IsBusy

#End Region

#Region "fields"

    ''' <summary>
    ''' Shared by every instance and loaded once by the shared constructor. It is Nothing if loading
    ''' failed, and DrawLogo then draws nothing.
    ''' </summary>
    Private Shared ReadOnly BackgroundLogo As Image

    ''' <summary>
    ''' List order is top-to-bottom display order. ArrangePanels and ShiftPanelsBelow both rely on
    ''' it to compute each panel's Y position.
    ''' </summary>
    Private m_Panels As List(Of CollapsiblePanel)
#End Region

#Region "Initialize/Finalize"

    ''' <summary>
    ''' Any exception is logged as a warning and swallowed, so a failed load never stops the type
    ''' from initializing. LogoHeight and LogoWidth then stay 0.
    ''' </summary>
    Shared Sub New()
        Try
            BackgroundLogo = ImageLoader.LoadImage(StringDecryptor.DecodeString("", 5))
            If BackgroundLogo Is Nothing Then Return

            LogoHeight = BackgroundLogo.Height
            LogoWidth = BackgroundLogo.Width
        Catch ex As Exception
            ErrorLogger.LogWarning(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Applies theme colours, hooks painting and enables scrolling. Any failure is logged and
    ''' rethrown, so a partly built panel is never handed back.
    ''' </summary>
    Public Sub New()
        Try

            InitializeComponent()
            Label1.BackColor = Theme.TitleBackground
            Label1.ForeColor = Theme.TitleForeground
            AddHandler Paint, AddressOf DrawLogo
            AutoScroll = True
            ApplyTranslations()
        Catch ex As Exception
            ErrorLogger.LogError(ex)
            Throw
        End Try

    End Sub

    Public Sub ApplyTranslations() Implements IListHost.ApplyLocalization

        Label2.Text = Localizator.SG.Tr(StringDecryptor.DecodeString("", 2), 1190)
    End Sub

    Private Sub New(ByVal caption As String, ByVal ParamArray items() As CollapsiblePanel)
        Me.New()
        Try
            Me.Title = caption
            ErrorLogger.Log(Localizator.SG.Tr(StringDecryptor.DecodeString("", 8), 1189) & caption)
            SetItems(items)
        Catch ex As Exception
            ErrorLogger.LogError(ex)
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' A Nothing array leaves an empty list. AddPanels still runs so the title label is sized and
    ''' placed.
    ''' </summary>
    Public Sub New(ByVal ParamArray items As CollapsiblePanel())
        Me.New()
        Try
            m_Panels = New List(Of CollapsiblePanel)()
            If items Is Nothing Then

                AddPanels()
                Return
            End If
            For Each panel As CollapsiblePanel In items
                m_Panels.Add(panel)
            Next
            AddPanels()
        Catch ex As Exception
            ErrorLogger.LogError(ex)
            Throw
        End Try

    End Sub

#End Region

#Region "properties"

    Public Property Title() As String
        Get
            Return Label1.Text
        End Get
        Set(ByVal value As String)
            Label1.Text = value
        End Set
    End Property

    ''' <summary>
    ''' Returns a new array, so callers can't change the stack through it. Returns Nothing only
    ''' before any list exists.
    ''' </summary>
    Public ReadOnly Property Panels() As CollapsiblePanel()
        Get
            If m_Panels IsNot Nothing Then Return m_Panels.ToArray()
            Return Nothing
        End Get
    End Property

#End Region

#Region "methods"

    ''' <summary>
    ''' Old panels are removed and unsubscribed first. Otherwise they would stay on the control and
    ''' their events would keep moving panels in the new list.
    ''' </summary>
    Public Sub SetItems(ByVal ParamArray items As CollapsiblePanel())
        If m_Panels IsNot Nothing Then
            For Each panel As CollapsiblePanel In m_Panels
                Controls.Remove(panel)
                RemoveHandler panel.Resized, AddressOf HandlePanelShrinking
                RemoveHandler panel.Toggled, AddressOf HandlePanelGrowing
                RemoveHandler panel.Closed, AddressOf HandlePanelGrown
                RemoveHandler panel.Opened, AddressOf HandlePanelShrunk
            Next
        End If
        m_Panels = New List(Of CollapsiblePanel)()
        For Each panel As CollapsiblePanel In items
            m_Panels.Add(panel)
        Next
        AddPanels()
    End Sub

    Private Sub ArrangePanels()
        ' The first panel starts 4 pixels below the title label. Each later one starts 2 pixels
        ' below the one before. With a label height of 20 and panels 100 high, they land at Y=24,
        ' 126, 228.
        Dim location As New Point(0, Label1.Height + 4)
        Label1.Location = New Point(1, 0)
        Label1.Width = Width - 1
        If m_Panels Is Nothing Then Return
        For Each panel As CollapsiblePanel In m_Panels
            panel.Location = location
            location = New Point(location.X, location.Y + panel.Size.Height + 2)
            panel.Size = New Size(Width, panel.Size.Height)
            panel.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        Next
        ' Docking a single FillsParent panel overrides the location and width set above, so it
        ' tracks the container's size.
        If m_Panels.Count = 1 AndAlso m_Panels(0).FillsParent Then
            m_Panels(0).Dock = DockStyle.Fill
        End If

    End Sub

#End Region

#Region "Main"

    ''' <summary>
    ''' Panels are positioned before being added to Controls so they appear in place. Event handlers
    ''' are attached only after all panels are children.
    ''' </summary>
    Private Sub AddPanels()

        ArrangePanels()

        For Each panel As CollapsiblePanel In m_Panels
            Controls.Add(panel)
        Next

        For Each panel As CollapsiblePanel In m_Panels
            AddHandler panel.Resized, AddressOf HandlePanelShrinking
            AddHandler panel.Toggled, AddressOf HandlePanelGrowing
        Next

        For Each panel As CollapsiblePanel In m_Panels
            AddHandler panel.Closed, AddressOf HandlePanelGrown
            AddHandler panel.Opened, AddressOf HandlePanelShrunk
        Next

    End Sub

#End Region

#Region "Panel AutoSort"

    ''' <summary>
    ''' Resized is treated as the start of an animation. Panels below the sender are pulled to its
    ''' new bottom edge.
    ''' </summary>
    Private Sub HandlePanelShrinking(ByVal sender As Object, ByVal e As EventArgs)
        IsAnimating = True
        ShiftPanelsBelow(DirectCast(sender, CollapsiblePanel))
    End Sub

    ''' <summary>
    ''' Walks the list in order. Each panel after the changed one is placed 2 pixels below the panel
    ''' above it, which was already moved earlier in the same pass. If the changed panel is at Y=24
    ''' and now 50 high, the next goes to Y=76.
    ''' </summary>
    Private Sub ShiftPanelsBelow(ByVal changed As CollapsiblePanel)
        For Each panel As CollapsiblePanel In m_Panels
            If m_Panels.IndexOf(panel) > m_Panels.IndexOf(changed) Then

                Dim x As Integer = panel.Location.X

                Dim above = m_Panels(m_Panels.IndexOf(panel) - 1)
                Dim y As Integer = above.Location.Y + above.Size.Height

                panel.Location = New Point(x, y + 2)
            End If
        Next
    End Sub

    Private Sub HandlePanelGrowing(ByVal sender As Object, ByVal e As EventArgs)
        IsAnimating = True
        ' When AutoCollapse is set, every expanded panel is collapsed before the stack is shifted.
        If AutoCollapse Then CollapseAll()
        ShiftPanelsBelow(DirectCast(sender, CollapsiblePanel))
    End Sub

#End Region

#Region "Panel expand/collapse events"

    Public Event PanelGrown As EventHandler(Of EmptyEventArgs)

    ''' <summary>
    ''' Closed ends the animation. The PanelGrown event is raised first, then every panel's header
    ''' is refreshed.
    ''' </summary>
    Private Sub HandlePanelGrown(ByVal sender As Object, ByVal e As EventArgs)
        RaiseEvent PanelGrown(sender, New EmptyEventArgs())

        IsAnimating = False

        For Each panel As CollapsiblePanel In m_Panels
            panel.RefreshHeader()
        Next
    End Sub

    Private Sub HandlePanelShrunk(ByVal sender As Object, ByVal e As EventArgs)
        IsAnimating = False
    End Sub

#End Region

#Region "Shrink All"

    Private m_AutoCollapse As Boolean

    Private Property AutoCollapse As Boolean
        Get
            Return m_AutoCollapse
        End Get
        Set(ByVal value As Boolean)
            m_AutoCollapse = value
        End Set
    End Property

    ''' <summary>
    ''' Only panels not already collapsed get Collapse called.
    ''' </summary>
    Private Sub CollapseAll()
        For Each panel As CollapsiblePanel In m_Panels
            If panel.IsCollapsed = False Then
                panel.Collapse()
            End If
        Next
    End Sub


#End Region

#Region "Track size changes"

    ''' <summary>
    ''' Set to True by the Resized and Toggled handlers and back to False by the Closed and Opened
    ''' handlers.
    ''' </summary>
    Public Property IsAnimating As Boolean

    Private Sub HandleSizeChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Me.SizeChanged

    End Sub

    Private Sub HandleResize(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Resize
        ' Keeps the title label stretched across the full width whenever the control resizes.
        Label1.Size = New Size(Width, Label1.Height)
    End Sub

#End Region

#Region "Background logo"

    Private Shared ReadOnly LogoHeight As Integer

    Private Shared ReadOnly LogoWidth As Integer

    Private Sub DrawLogo(ByVal sender As Object, ByVal e As PaintEventArgs) Handles Me.Paint
        If BackgroundLogo Is Nothing Then Return
        ' Draws the image so its bottom-right corner meets the control's. With a control width of
        ' 300 and an image width of 100, the image is drawn at X=200.
        e.Graphics.DrawImage(BackgroundLogo, (Width - LogoWidth), (Height - LogoHeight))
    End Sub

#End Region

#Region "Background Refresh"

    Public Property IsLoaded As Boolean

    ''' <summary>
    ''' Runs once. IsLoaded is set only after the loop, and a missing list returns without setting
    ''' it, so a later call can still load.
    ''' </summary>
    Public Overridable Shadows Sub Load() Implements IListHost.Load
        If IsLoaded OrElse m_Panels Is Nothing Then Return
        For Each panel As CollapsiblePanel In m_Panels
            Dim host = TryCast(panel, IListHost)
            ' Panels already marked busy are skipped. Each loaded panel is then marked busy so a
            ' repeated Load won't reload it.
            If host IsNot Nothing AndAlso host.IsBusy = False Then
                host.Load()
                host.IsBusy = True
            End If
        Next
        IsLoaded = True
    End Sub

    Public Sub RefreshAll()
        If m_Panels Is Nothing Then Return
        For Each panel As CollapsiblePanel In m_Panels
            RefreshControl(panel)
        Next
    End Sub

    ''' <summary>
    ''' Depth-first: a control's own RefreshValue runs before any of its children are visited.
    ''' </summary>
    Private Shared Sub RefreshControl(ByVal target As Control)
        Dim refreshable = TryCast(target, IRefreshable)

        If refreshable IsNot Nothing Then
            refreshable.RefreshValue()
        End If

        For Each child As Control In target.Controls
            RefreshControl(child)
        Next
    End Sub

#End Region

End Class
