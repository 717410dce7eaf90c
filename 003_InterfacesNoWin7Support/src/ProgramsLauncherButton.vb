' A button that runs an IProgramsLauncher when clicked. It shows the launcher's caption and its
' description as a tooltip, and also its icon when the launcher implements IProgramsLauncherIcon
' with a non-Nothing icon. Launchers whose runtime type carries WaitFormUser run through
' WaitDialog.Execute, followed by a message; all others run directly in the click handler.
Imports Interfaces
Imports Localizator

Public NotInheritable Class ProgramsLauncherButton

    Private ReadOnly _tip As ToolTip

    Private _launcher As IProgramsLauncher

    Public Sub New()
        InitializeComponent()

        Height = 23
        Width = 220
        AutoSize = False
        _tip = New ToolTip

        AddHandler Click, AddressOf ProgramsLauncherButton_Click
        LookAndFeel.UseDefaultLookAndFeel = True
        LookAndFeel.SkinName = StringDecryptor.DecodeString("", 5)
    End Sub

    Public WriteOnly Property Launcher() As IProgramsLauncher
        Set(value As IProgramsLauncher)
            _launcher = value
            ' Nothing clears only the image; caption, tooltip and enabled state keep their
            ' previous values.
            If value Is Nothing Then
                Image = Nothing
                Exit Property
            End If

            Enabled = Not VistaOnlyAttribute.IsVistaOnly(_launcher)

            Text = _launcher.Caption
            _tip.SetToolTip(Me, _launcher.Description)
            ' A launcher without an icon leaves any image the button already had.
            If TypeOf _launcher Is IProgramsLauncherIcon AndAlso CType(_launcher, IProgramsLauncherIcon).Icon IsNot Nothing Then
                Image = CType(_launcher, IProgramsLauncherIcon).Icon.ToBitmap
            End If
        End Set
    End Property

    Private Sub ProgramsLauncherButton_Click(sender As Object, e As EventArgs)
        Try
            If _launcher Is Nothing Then Return
            Cursor.Current = Cursors.WaitCursor

            Dim launcherType As Type = _launcher.GetType()

            ' The attribute is looked up on the launcher's runtime type, not on the interface.
            Dim waitForm As Boolean = Not (Attribute.GetCustomAttribute(launcherType, GetType(WaitFormUser)) Is Nothing)
            If waitForm Then
                Dim action As MethodInvoker = New MethodInvoker(AddressOf DoBackgroundTask)
                WaitDialog.Execute(action)

                ' Shown only after WaitDialog.Execute has returned.
                ConfirmDialog.ShowMessage(SG.Tr("This may take some time. Wait until procedure finishes...", 2578))
            Else
                ' Lets pending UI messages, such as the wait cursor, be processed before Launch
                ' runs on the UI thread.
                Application.DoEvents()
                _launcher.Launch()
            End If
        Catch ex As Exception
            ErrorLogger.Show(ex)
        Finally
            ' The cursor is reset on success, on an early return and on error.
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub DoBackgroundTask()
        _launcher.Launch()
    End Sub

End Class
