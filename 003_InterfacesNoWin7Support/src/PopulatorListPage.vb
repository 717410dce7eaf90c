' A page for the lists of FileListPopulator, which has no screen of its own: the services list, the WMI startup
' commands and the issue report (two lists). One of FileListPopulator's methods fills the page's list(s) when the
' page is first shown (IListHost.Load) and again on Refresh; the populator is made then (it binds to WMI).
Public Class PopulatorListPage
    Inherits CollapsiblePanel
    Implements IListHost

    Private ReadOnly _fill As Action(Of FileListPopulator)
    Private _populator As FileListPopulator

    Public ReadOnly Property MainList As New ListView With {.View = View.Details, .FullRowSelect = True, .HideSelection = False}
    Public ReadOnly Property SecondList As ListView
    Public ReadOnly Property Images As New ImageList With {.ColorDepth = ColorDepth.Depth32Bit}

    ' A page with one list, filled by fill(list, images).
    Public Sub New(title As String, columns As String(), fill As Action(Of FileListPopulator, ListView, ImageList))
        Me.New(title, columns, CType(Nothing, ListView))
        _fill = Sub(p) fill(p, MainList, Images)
    End Sub

    ' A page with two lists one above the other, filled by fill(list, secondList).
    Public Sub New(title As String, columns As String(), fill As Action(Of FileListPopulator, ListView, ListView))
        Me.New(title, columns, New ListView With {.View = View.Details, .FullRowSelect = True, .HideSelection = False})
        _fill = Sub(p) fill(p, MainList, SecondList)
    End Sub

    Private Sub New(title As String, columns As String(), second As ListView)
        MyBase.New()
        pnl_Text = title
        Size = New Size(900, 413)
        SecondList = second
        Dim area As New Rectangle(3, 24, Width - 6, Height - 27)
        For Each view As ListView In If(second Is Nothing, New ListView() {MainList}, New ListView() {MainList, second})
            For Each column As String In columns
                view.Columns.Add(column, 120)
            Next
            view.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
            Controls.Add(view)
        Next
        If second Is Nothing Then
            MainList.Bounds = area
        Else
            MainList.Bounds = New Rectangle(area.X, area.Y, area.Width, area.Height \ 2 - 2)
            MainList.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
            second.Bounds = New Rectangle(area.X, area.Y + area.Height \ 2 + 2, area.Width, area.Height \ 2 - 2)
        End If
        Commands = New CommandItem() {New CommandItem("Refresh", "", AddressOf RefreshList, Function() False)}
    End Sub

    ' The services list (RefreshServices); Apply rule hands the selected service and its start type to ApplyRule.
    Public Shared Function Services() As PopulatorListPage
        Return New PopulatorListPage("Services", {"Name", "Status", "Start type", "Path", "Date", "Service", ""},
                                     Sub(p, list, images) p.RefreshServices(list, images)) _
            .WithCommand("Apply rule", Sub(p, item) p.ApplyRule(item.SubItems(5).Text, item.SubItems(2).Text))
    End Function

    ' The startup commands that WMI lists (Win32_StartupCommand, PopulateListView2).
    Public Shared Function StartupCommands() As PopulatorListPage
        Return New PopulatorListPage("Startup commands", {"Name", "Command", "Location", "User", "Exists", "Date", "", "Publisher", "Caption"},
                                     Sub(p, list, images) p.PopulateListView2(list, images))
    End Function

    ' The issue report (ReportIssues) in its two lists.
    Public Shared Function Report() As PopulatorListPage
        Return New PopulatorListPage("Report", {"Name", "Start type", "Description", "Path", ""},
                                     Sub(p, list, second) p.ReportIssues(list, second))
    End Function

    ' The populator the lists come from (made on first use).
    Public ReadOnly Property Populator As FileListPopulator
        Get
            If _populator Is Nothing Then _populator = New FileListPopulator()
            Return _populator
        End Get
    End Property

    ' Adds a command for the selected row of the first list (nothing happens without a selection).
    Public Function WithCommand(name As String, action As Action(Of FileListPopulator, ListViewItem)) As PopulatorListPage
        Dim all As New List(Of CommandItem)(Commands)
        all.Add(New CommandItem(name, "", Sub()
                                              If MainList.SelectedItems.Count = 0 Then Return
                                              Try
                                                  action(Populator, MainList.SelectedItems(0))
                                              Catch ex As Exception
                                                  ErrorLogger.Show(ex)
                                              End Try
                                          End Sub, Function() False))
        Commands = all.ToArray()
        Return Me
    End Function

    Public Sub RefreshList()
        Try
            _fill(Populator)
        Catch ex As Exception
            ErrorLogger.a(ex)
        End Try
    End Sub

    Public Property IsLoaded As Boolean Implements IListHost.IsBusy

    Public Overloads Sub Load() Implements IListHost.Load
        RefreshList()
    End Sub

    Public Sub ApplyLocalization() Implements IListHost.ApplyLocalization
    End Sub

End Class
