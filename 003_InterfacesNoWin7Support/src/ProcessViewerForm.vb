' Shows details of a process chosen from the main process tree: general figures, loaded modules,
' threads and file version data, each on its own tab. The Load handler starts Timer1, whose single
' tick walks the tree from the ProcessTreeView passed to the constructor. It fills cboName and two
' parallel ArrayLists, so one index gives the name, the id text and the file path of the same
' process. Choosing an entry resolves the live Process into ProcessByID, and every tab rebuild
' reads from that field. The modules tab can also check module signatures, open a module in
' Explorer or end it through tskill.
Imports DevExpress.XtraTreeList.Nodes

Partial Public Class ProcessViewerForm
    ''' <summary>
    ''' Parallel to cboName.Items: entry n holds the file path (arrayForFile) and the process id
    ''' text (arrayForPathAndID) of combo entry n, so the three must always be appended together.
    ''' </summary>
    Private arrayForFile, arrayForPathAndID As System.Collections.ArrayList
    ''' <summary>
    ''' Index of the last appended combo entry; starts at -1 so the first append makes it 0.
    ''' </summary>
    Private idx As Short = -1
    ''' <summary>
    ''' Combo index of the node that is focused in the main tree, selected once the combo is filled.
    ''' </summary>
    Private PosID As Short
    ''' <summary>
    ''' Main process tree view the list is built from; its secondary image list also supplies the
    ''' fallback icon.
    ''' </summary>
    Private NewMain As ProcessTreeView
    ''' <summary>
    ''' Scratch values for the node being read during the tree walk, reused for every node.
    ''' </summary>
    Private PathName, IDProcess, NameProcess As String
    Private File, ID As String
    ''' <summary>
    ''' Live process for the current combo entry; Nothing when the id text is empty or does not
    ''' resolve to a running process.
    ''' </summary>
    Private ProcessByID As System.Diagnostics.Process


#Region "Supported functions"


    ''' <summary>
    ''' The lists and strings are set before InitializeComponent, so they already exist if a
    ''' designer-raised event runs during setup.
    ''' </summary>
    Public Sub New(ByVal Root As ProcessTreeView)
        Me.arrayForPathAndID = New ArrayList
        Me.arrayForFile = New ArrayList
        Me.NameProcess = ""
        Me.IDProcess = ""
        Me.PathName = ""
        Me.InitializeComponent()
        NewMain = Root
    End Sub

    ''' <summary>
    ''' Builds one row from the array: element 0 fills the first column and later elements fill the
    ''' following subitem columns.
    ''' </summary>
    Private Shared Sub CreateNewListViewItem(ByVal ar As String(), ByVal liv As ListView)
        Dim lvi As New ListViewItem(ar)
        liv.Items.Add(lvi)
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs)
        Close()
    End Sub

    ''' <summary>
    ''' Asks for confirmation, then runs tskill with the combo's process name and the selected
    ''' module path as two quoted arguments. It treats the run as successful only if an output line
    ''' contains a fixed success word. On success the row is removed from the list; otherwise an
    ''' error box is shown.
    ''' </summary>
    Private Sub btnPage1_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim d As String = cboName.Text
        Dim d2 As String = livModule.SelectedItems(0).SubItems(1).Text
        Dim d3 As String = livModule.SelectedItems(0).Text
        Dim b As Boolean = False

        If MessageBox.Show(Localizator.SG.Tr("Ви дійсно хочете видалити цей модуль? ", 1659) + d3 + "?", Localizator.SG.Tr("Запит", 1035), MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> DialogResult.Yes Then
            Exit Sub
        End If

        Dim p As New Process

        ' Output redirection needs UseShellExecute off; CreateNoWindow keeps a console from
        ' flashing up.
        p.StartInfo.UseShellExecute = False
        p.StartInfo.RedirectStandardOutput = True
        p.StartInfo.CreateNoWindow = True
        p.StartInfo.FileName = "tskill"
        p.StartInfo.Arguments = """" & d & """ """ & d2 & """"

        p.Start()

        Dim myoutput As System.IO.StreamReader = p.StandardOutput
        ' Reads output line by line and stops at the first success line; DoEvents keeps the form
        ' responsive while tskill runs.
        Do While Not myoutput.EndOfStream
            If myoutput.ReadLine.ToLower.Contains("завершено") Then
                b = True
                Exit Do
            End If
            Application.DoEvents()
        Loop

        If b Then
            RemoveSelectedRows(livModule)
        Else
            MessageBox.Show(Localizator.SG.Tr("Помилка закриття процесу. ", 1660), Localizator.SG.Tr("Увага", 1661), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

        myoutput.Close()
        p.Close()
    End Sub

    ''' <summary>
    ''' Opens Explorer with the selected module's path (second column) highlighted through the
    ''' /select switch; with no selection it shows a message instead.
    ''' </summary>
    Private Sub btnPage2_Click(ByVal sender As Object, ByVal e As EventArgs)
        Try
            If livModule.SelectedItems.Count = 0 Then
                ConfirmDialog.c(Localizator.SG.Tr("Об'єкт не знайдений. ", 1662))
            Else
                Process.Start("explorer", "/select," & livModule.SelectedItems(0).SubItems(1).Text)
            End If
        Catch ex As Exception
            ErrorLogger.b(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Only a left click opens the CMSCheck menu, and the point (0, Height) places it just under
    ''' the button's lower-left corner.
    ''' </summary>
    Private Sub btnPage3_MouseClick(ByVal sender As Object, ByVal e As MouseEventArgs)
        If e.Button = MouseButtons.Left Then
            Dim place As New Point(0, CType(sender, Control).Height)
            CMSCheck.Show(CType(sender, Control), place)
        End If
    End Sub

    ''' <summary>
    ''' Resolves the chosen combo entry into ID, File and ProcessByID. An index missing from either
    ''' list gives empty text instead of an error. The Finally block always rebuilds the visible tab
    ''' and the module button states, even when the lookup fails.
    ''' </summary>
    Private Sub cboName_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboName.SelectedIndexChanged
        Try
            ' This local shadows the field of the same name, so the field keeps the index picked
            ' during the tree walk.
            Dim PosID As Short = cboName.SelectedIndex
            Try
                Me.ID = Me.arrayForPathAndID(PosID).ToString

            Catch
                Me.ID = ""
            End Try

            Try

                Me.File = Me.arrayForFile(PosID).ToString

            Catch
                Me.File = ""
            End Try

            ' With no file path the form shows the first fallback image from the main view;
            ' otherwise it loads the icon from the executable.
            If Me.File = "" Then
                Me.picProcess.Image = NewMain._secondaryImages.Images(0)
            Else
                ProcessTools.LoadIconToPictureBox(Me.picProcess, Me.File)
            End If

            Application.DoEvents()
            Try
                ' The id text is converted to Integer implicitly; empty or non-numeric text, or an
                ' exited process, throws and leaves ProcessByID as Nothing.
                ProcessByID = System.Diagnostics.Process.GetProcessById(ID)
            Catch
                Me.ProcessByID = Nothing
            End Try


        Catch
        Finally
            TabControl1_Paint(sender, e)
            btnPage2_MouseClick(Nothing, Nothing)
        End Try
    End Sub
#End Region

#Region "Supported functions"

    ''' <summary>
    ''' Shows a checking status in the fourth column, scrolls the row into view, then asks
    ''' ProcessTreeView for a signature status using the path (second column) and company (third
    ''' column). An undetermined result leaves the cell blank. An empty result shows a not-found
    ''' text in maroon. When the third column mentions svchost, the row shows a fixed found text in
    ''' red. Any other result is shown as returned, in dark orange.
    ''' </summary>
    Private Shared Sub ModifiItemStatus(ByVal LColumns As ListViewItem)
        Try

            LColumns.SubItems(3).Text = Localizator.SG.Tr("Перевірка...", 1663)
            ' DoEvents repaints the checking text before the signature lookup blocks the UI
            ' thread.
            Application.DoEvents()
            LColumns.EnsureVisible()
            Application.DoEvents()
            Dim tmp As String = ProcessTreeView.GetSignatureStatus(LColumns.SubItems(1).Text, LColumns.SubItems(2).Text)
            If tmp.ToLower.Contains("не визначений") Then
                LColumns.SubItems(3).Text = ""
            Else

                If tmp = "" Then
                    LColumns.SubItems(3).Text = Localizator.SG.Tr("Не знайдено", 1664)
                    LColumns.ForeColor = System.Drawing.Color.Maroon

                Else
                    If LColumns.SubItems(2).Text.ToLower.Contains("svchost") Then
                        LColumns.SubItems(3).Text = Localizator.SG.Tr("Укр.Знайдено", 1665)
                        LColumns.ForeColor = System.Drawing.Color.Red

                    Else
                        LColumns.SubItems(3).Text = tmp
                        LColumns.ForeColor = System.Drawing.Color.DarkOrange
                    End If

                End If

            End If
        Catch

        End Try
    End Sub

    ''' <summary>
    ''' A width of -2 makes Windows Forms size each column to fit both its header and its content.
    ''' </summary>
    Private Shared Sub ReSizeListView(ByVal lv As ListView)
        Dim maxColumn As Byte = lv.Columns.Count - 1
        For Index As Byte = 0 To maxColumn
            lv.Columns(Index).Width = -2
        Next
    End Sub


    Private Sub ProcessViewerForm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' Filling is left to the timer so the walk runs from the message loop after Load returns,
        ' not inside it.
        Me.Timer1.Enabled = True
    End Sub

    ''' <summary>
    ''' Depth-first walk under one tree node. It appends each child's name, id and path to the three
    ''' parallel lists, then visits that child's own children before the next sibling. The combo
    ''' order therefore matches the tree's visual order. Each cell read falls back to empty text,
    ''' and a failure for one child skips only that child.
    ''' </summary>
    Private Sub UnReadyNode(ByVal treenode As TreeListNode)
        Dim j As Short
        For j = 0 To treenode.Nodes.Count - 1
            Try
                Try
                    Me.NameProcess = treenode.Nodes(j).GetValue("ProcessName")
                Catch
                    Me.NameProcess = ""
                End Try

                Try
                    Me.IDProcess = treenode.Nodes(j).GetValue("Defragmentatión")
                Catch
                    Me.IDProcess = ""
                End Try

                Try
                    Me.PathName = treenode.Nodes(j).GetValue("Text")
                Catch
                    Me.PathName = ""
                End Try


                Me.cboName.Items.Add(Me.NameProcess)
                Me.arrayForPathAndID.Add(Me.IDProcess)
                Me.arrayForFile.Add(Me.PathName)
                Me.idx = idx + 1
                ' Reference comparison with the main tree's focused node records which combo index
                ' should be preselected.
                If NewMain.ProcessTree.FocusedNode Is treenode.Nodes(j) Then Me.PosID = Me.idx
                UnReadyNode(treenode.Nodes(j))
            Catch

            End Try
        Next
    End Sub

    ''' <summary>
    ''' Lists version resource fields of File as label/value rows. GetVersionInfo sits outside the
    ''' Try blocks, so a missing or empty path throws to the caller's Catch and the tab stays empty.
    ''' Each field has its own Try, so one failing field drops only its row.
    ''' </summary>
    Private Sub PopulateExponentList()


        Me.livExponent.Items.Clear()

        Dim ar(1) As String

        Dim VersionProcesses As FileVersionInfo

        VersionProcesses = FileVersionInfo.GetVersionInfo(Me.File)
        Try
            ar(1) = VersionProcesses.FileName
            ar(0) = Localizator.SG.Tr(Localizator.SG.Tr("Файл", 1666), 1666)
            CreateNewListViewItem(ar, Me.livExponent)
        Catch

        End Try
        Try
            ar(1) = VersionProcesses.CompanyName
            ar(0) = Localizator.SG.Tr("Компанія", 1667)
            CreateNewListViewItem(ar, Me.livExponent)
        Catch

        End Try
        Try
            ar(1) = VersionProcesses.FileDescription
            ar(0) = Localizator.SG.Tr("Опис", 1668)
            CreateNewListViewItem(ar, Me.livExponent)
        Catch

        End Try
        Try
            ar(1) = VersionProcesses.FileVersion
            ar(0) = Localizator.SG.Tr("Версія файла", 1669)
            CreateNewListViewItem(ar, Me.livExponent)
        Catch

        End Try
        Try
            ar(1) = VersionProcesses.InternalName
            ar(0) = Localizator.SG.Tr("Внутрішня назва", 1670)
            CreateNewListViewItem(ar, Me.livExponent)
        Catch

        End Try
        Try
            ar(1) = VersionProcesses.LegalCopyright
            ar(0) = Localizator.SG.Tr("Авторські права", 1671)
            CreateNewListViewItem(ar, Me.livExponent)
        Catch

        End Try
        Try
            ar(1) = VersionProcesses.OriginalFilename
            ar(0) = Localizator.SG.Tr("Ім'я файла", 1672)
            CreateNewListViewItem(ar, Me.livExponent)
        Catch

        End Try
        Try
            ar(1) = VersionProcesses.ProductName
            ar(0) = Localizator.SG.Tr("Ім'я продукту", 1673)
            CreateNewListViewItem(ar, Me.livExponent)
        Catch

        End Try
        Try
            ar(1) = VersionProcesses.ProductVersion
            ar(0) = Localizator.SG.Tr("Версія продукту", 1674)
            CreateNewListViewItem(ar, Me.livExponent)
        Catch

        End Try
        Try
            ar(1) = VersionProcesses.Language
            ar(0) = Localizator.SG.Tr("Мова", 1675)
            CreateNewListViewItem(ar, Me.livExponent)
        Catch

        End Try
        Try
            ar(1) = VersionProcesses.Comments
            ar(0) = Localizator.SG.Tr("Коментарі", 1676)
            CreateNewListViewItem(ar, Me.livExponent)
        Catch

        End Try
    End Sub

    ''' <summary>
    ''' One row per loaded module: name, full path and company from the module file's version data.
    ''' The loop starts at index 1, so the module at index 0 is not listed. A module whose data
    ''' can't be read is skipped.
    ''' </summary>
    Private Sub PopulateModuleList()
        Dim ar(3) As String
        Me.livModule.Items.Clear()
        Dim i As Integer
        For i = 1 To ProcessByID.Modules.Count - 1
            Try
                ar(0) = ProcessByID.Modules(i).ModuleName
                ar(1) = ProcessByID.Modules(i).FileName

                Try
                    ar(2) = System.Diagnostics.FileVersionInfo.GetVersionInfo(ar(1)).CompanyName
                Catch

                End Try

                CreateNewListViewItem(ar, Me.livModule)
            Catch

            End Try
        Next
    End Sub

    ''' <summary>
    ''' Adds label/value rows for window, handle, memory and CPU figures of ProcessByID. Each read
    ''' has its own Try, so a property that throws leaves out only its row. Memory values are bytes
    ''' divided by 1024 and rounded up: 1500 bytes gives 1.46, shown as 2 with the KB suffix. CPU
    ''' times are rounded down to whole seconds: 12.9 s is shown as 12.
    ''' </summary>
    Private Sub PopulateProcessInfoList()
        Dim liInfo(1) As String
        Me.livProcessInfo.Items.Clear()
        With Me.ProcessByID

            Try
                liInfo(0) = Localizator.SG.Tr("Заголовок вікна", 1677)
                liInfo(1) = .MainWindowTitle
                CreateNewListViewItem(liInfo, Me.livProcessInfo)
            Catch

            End Try

            Try
                liInfo(0) = Localizator.SG.Tr("Шлях", 1678)
                liInfo(1) = .MainModule.ToString
                CreateNewListViewItem(liInfo, Me.livProcessInfo)
            Catch

            End Try

            Try
                liInfo(0) = Localizator.SG.Tr("Кількість модулів ", 1679)
                liInfo(1) = .Modules.Count
                CreateNewListViewItem(liInfo, Me.livProcessInfo)
            Catch

            End Try


            Try
                liInfo(0) = Localizator.SG.Tr("Кількість потоків", 1680)
                liInfo(1) = .Threads.Count
                CreateNewListViewItem(liInfo, Me.livProcessInfo)
            Catch

            End Try

            Try
                liInfo(0) = Localizator.SG.Tr("Номер прицеса", 1681)
                liInfo(1) = .Handle.ToString
                CreateNewListViewItem(liInfo, Me.livProcessInfo)
            Catch

            End Try

            Try
                liInfo(0) = Localizator.SG.Tr("Номер головного вікна", 1682)
                liInfo(1) = .MainWindowHandle.ToString
                CreateNewListViewItem(liInfo, Me.livProcessInfo)
            Catch

            End Try

            Try
                liInfo(0) = Localizator.SG.Tr("Невигружена пам'ять", 1683)
                liInfo(1) = Math.Ceiling(.NonpagedSystemMemorySize64 / 1024) & Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr("Кб", 1685), 1685), 1685), 1685)
                CreateNewListViewItem(liInfo, Me.livProcessInfo)
            Catch

            End Try

            Try
                liInfo(0) = Localizator.SG.Tr("Вигружена пам'ять", 1684)
                liInfo(1) = Math.Ceiling(.PagedMemorySize64 / 1024) & Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr("Кб", 1685), 1685), 1685), 1685)
                CreateNewListViewItem(liInfo, Me.livProcessInfo)
            Catch

            End Try

            Try
                liInfo(0) = Localizator.SG.Tr("Системна вигружувана пам'ять процесу", 1686)
                liInfo(1) = Math.Ceiling(.PagedSystemMemorySize64 / 1024) & Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr("Кб", 1685), 1685), 1685), 1685)
                CreateNewListViewItem(liInfo, Me.livProcessInfo)
            Catch

            End Try

            Try
                liInfo(0) = Localizator.SG.Tr("Максимальна вигрузка цього процесу", 1687)
                liInfo(1) = Math.Ceiling(.PeakPagedMemorySize64 / 1024) & Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr("Кб", 1685), 1685), 1685), 1685)
                CreateNewListViewItem(liInfo, Me.livProcessInfo)
            Catch

            End Try

            Try
                liInfo(0) = Localizator.SG.Tr("Максимальна пам'ять, що виділяється цього процесу", 1688)
                liInfo(1) = Math.Ceiling(.PeakVirtualMemorySize64 / 1024) & Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr("Кб", 1685), 1685), 1685), 1685)
                CreateNewListViewItem(liInfo, Me.livProcessInfo)
            Catch

            End Try

            Try
                liInfo(0) = Localizator.SG.Tr("Відведена пам'ять", 1689)
                liInfo(1) = Math.Ceiling(.PrivateMemorySize64 / 1024) & Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr("Кб", 1685), 1685), 1685), 1685)
                CreateNewListViewItem(liInfo, Me.livProcessInfo)
            Catch

            End Try

            Try
                liInfo(0) = Localizator.SG.Tr("Виділена пам'ять", 1690)
                liInfo(1) = Math.Ceiling(.VirtualMemorySize64 / 1024) & Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr("Кб", 1685), 1685), 1685), 1685)
                CreateNewListViewItem(liInfo, Me.livProcessInfo)
            Catch

            End Try

            Try
                liInfo(0) = Localizator.SG.Tr("Час системи", 1691)
                liInfo(1) = Math.Floor(.TotalProcessorTime.TotalSeconds) & Localizator.SG.Tr(Localizator.SG.Tr("сек", 1692), 1692)
                CreateNewListViewItem(liInfo, Me.livProcessInfo)
            Catch

            End Try

            Try
                liInfo(0) = Localizator.SG.Tr("Час користувача", 1693)
                liInfo(1) = Math.Floor(.UserProcessorTime.TotalSeconds) & Localizator.SG.Tr(Localizator.SG.Tr("сек", 1692), 1692)
                CreateNewListViewItem(liInfo, Me.livProcessInfo)
            Catch

            End Try

        End With
    End Sub

    ''' <summary>
    ''' One row per thread with id, start time, start address as a number and state; each value
    ''' becomes text through implicit conversion. A thread that throws, for example because it ended
    ''' during the loop, is skipped.
    ''' </summary>
    Private Sub PopulateThreadsInfoList()
        Dim liInfo(3) As String
        Me.livThreads.Items.Clear()
        Dim i As Integer
        For i = 0 To ProcessByID.Threads.Count - 1
            Try
                liInfo(0) = ProcessByID.Threads.Item(i).Id
                liInfo(1) = ProcessByID.Threads.Item(i).StartTime
                liInfo(2) = CLng(ProcessByID.Threads.Item(i).StartAddress)
                liInfo(3) = ProcessByID.Threads.Item(i).ThreadState

                CreateNewListViewItem(liInfo, Me.livThreads)
            Catch

            End Try
        Next
    End Sub
#End Region

    ''' <summary>
    ''' Column clicks go to the shared ListViewColumnSorter helper, which handles sorting of the
    ''' module list.
    ''' </summary>
    Private Sub livModule_ColumnClick(ByVal sender As Object, ByVal e As ColumnClickEventArgs) Handles livModule.ColumnClick
        ListViewColumnSorter.HandleColumnClick(Me.livModule, e)
    End Sub

    ''' <summary>
    ''' Sets the six module actions (toolbar buttons and menu items) together: all disabled when the
    ''' list is empty or nothing is selected, all enabled when a row is selected.
    ''' </summary>
    Private Sub btnPage2_MouseClick(ByVal sender As Object, ByVal e As EventArgs)
        If livModule.Items.Count > 0 Then
        Else
            Me.TSMICheckThis.Enabled = False
            Me.btnPage1.Enabled = False
            Me.btnPage2.Enabled = False
            Me.MTSMICheckThis.Enabled = False
            Me.TSMEjectionDLL.Enabled = False
            Me.TSMGoToFile.Enabled = False
            Exit Sub
        End If

        If livModule.SelectedItems.Count > 0 Then
            Me.TSMICheckThis.Enabled = True
            Me.btnPage1.Enabled = True
            Me.btnPage2.Enabled = True
            Me.MTSMICheckThis.Enabled = True
            Me.TSMEjectionDLL.Enabled = True
            Me.TSMGoToFile.Enabled = True
        Else
            Me.TSMICheckThis.Enabled = False
            Me.btnPage1.Enabled = False
            Me.btnPage2.Enabled = False
            Me.MTSMICheckThis.Enabled = False
            Me.TSMEjectionDLL.Enabled = False
            Me.TSMGoToFile.Enabled = False
        End If
    End Sub

    Private Sub MTSMICheckAll_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MTSMICheckAll.Click
        TSMICheckAll_Click(Nothing, Nothing)
    End Sub

    Private Sub MTSMICheckThis_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MTSMICheckThis.Click
    End Sub

    ''' <summary>
    ''' Rebuilds only the tab that is selected, from the current ProcessByID, and sets the buttons
    ''' for that tab. Only the modules tab keeps btnPage3 and the module count label active. The
    ''' rebuild runs when the combo selection changes. Any exception, such as ProcessByID being
    ''' Nothing, leaves the tab partly filled.
    ''' </summary>
    Private Sub TabControl1_Paint(ByVal sender As Object, ByVal e As EventArgs)
        Try
            Select Case DirectCast(TabControl1.SelectedTabPage, Control).Name
                Case "tpProcessInfo"
                    Me.livProcessInfo.Items.Clear()
                    PopulateProcessInfoList()
                    ReSizeListView(Me.livProcessInfo)
                    Me.btnPage2.Enabled = False
                    Me.btnPage3.Enabled = False
                    Me.btnPage1.Enabled = False
                    Me.lblModule.Visible = False
                Case "tpModules"
                    Me.livModule.Items.Clear()
                    Me.PopulateModuleList()
                    btnPage2_MouseClick(Nothing, Nothing)
                    ' The label shows the total followed by the row count of the list just filled.
                    Me.lblModule.Text = Localizator.SG.Tr(Localizator.SG.Tr("Усього: ", 1712), 1712) & Me.livModule.Items.Count & Localizator.SG.Tr(Localizator.SG.Tr("m.", 1713), 1713)
                    Me.lblModule.Visible = True
                    Me.btnPage3.Enabled = True
                Case "tpThreads"
                    Me.livThreads.Items.Clear()
                    Me.PopulateThreadsInfoList()
                    ReSizeListView(Me.livThreads)
                    Me.btnPage2.Enabled = False
                    Me.btnPage3.Enabled = False
                    Me.btnPage1.Enabled = False
                    Me.lblModule.Visible = False
                Case "tpExponent"
                    Me.livExponent.Items.Clear()
                    Me.PopulateExponentList()
                    ReSizeListView(Me.livExponent)
                    Me.btnPage2.Enabled = False
                    Me.btnPage3.Enabled = False
                    Me.btnPage1.Enabled = False
                    Me.lblModule.Visible = False
            End Select
        Catch
        End Try

    End Sub

    ''' <summary>
    ''' Disposing the timer on its first tick makes this a one-time deferred fill. Top-level nodes
    ''' are appended in order, each followed by its whole subtree through UnReadyNode, so the
    ''' indexes match the parallel lists.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Timer1.Tick
        Me.Timer1.Dispose()
        Dim i As Short
        For i = 0 To NewMain.ProcessTree.Nodes.Count - 1
            Try
                Try
                    Me.NameProcess = NewMain.ProcessTree.Nodes.Item(i).GetValue("ProcessName")
                Catch
                    Me.NameProcess = ""
                End Try

                Try

                    Me.IDProcess = NewMain.ProcessTree.Nodes.Item(i).GetValue("Defragmentatión")


                Catch
                    Me.IDProcess = ""
                End Try

                Try

                    Me.PathName = NewMain.ProcessTree.Nodes.Item(i).GetValue("Text")

                Catch
                    Me.PathName = ""
                End Try

                Me.cboName.Items.Add(Me.NameProcess)
                Me.arrayForPathAndID.Add(Me.IDProcess)
                Me.arrayForFile.Add(Me.PathName)
                Me.idx = idx + 1
                If NewMain.ProcessTree.FocusedNode Is NewMain.ProcessTree.Nodes.Item(i) Then Me.PosID = Me.idx
                UnReadyNode(NewMain.ProcessTree.Nodes.Item(i))
            Catch

            End Try
        Next
        Try
            ' Setting SelectedIndex raises cboName_SelectedIndexChanged, which loads the process
            ' and fills the tab. If no node was focused, PosID is still 0 and the first entry is
            ' chosen.
            cboName.SelectedIndex = PosID
        Catch
        End Try
    End Sub

#Region "End Options"

    ''' <summary>
    ''' The menu's eject item reuses the tskill flow of btnPage1_Click, including its confirmation.
    ''' </summary>
    Private Sub CloseModuleToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TSMEjectionDLL.Click
        Me.btnPage1_Click(Nothing, Nothing)
    End Sub

    Private Sub TSMGoToFile_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TSMGoToFile.Click
        btnPage2_Click(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Checks every module row in list order, each one repainting its status before the next
    ''' lookup.
    ''' </summary>
    Private Sub TSMICheckAll_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TSMICheckAll.Click
        Dim m As ListViewItem
        For Each m In Me.livModule.Items
            ModifiItemStatus(m)
        Next
    End Sub

    Private Sub TSMICheckThis_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TSMICheckThis.Click
        If livModule.SelectedItems.Count > 0 Then
            ModifiItemStatus(Me.livModule.SelectedItems(0))
        End If
    End Sub

    Private Sub btnPage3_Click(ByVal sender As Object, ByVal e As EventArgs)
    End Sub

    ''' <summary>
    ''' Any selection change updates the enabled state of the module actions.
    ''' </summary>
    Private Sub livModule_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles livModule.SelectedIndexChanged
        btnPage2_MouseClick(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Runs the same per-tab rebuild as TabControl1_Paint when the user switches tabs, so every
    ''' visit shows fresh data.
    ''' </summary>
    Private Sub TabControl1_SelectedPageChanged(ByVal sender As Object, ByVal e As DevExpress.XtraTab.TabPageChangedEventArgs) Handles TabControl1.SelectedPageChanged
        Try
            Select Case DirectCast(TabControl1.SelectedTabPage, Control).Name
                Case "tpProcessInfo"
                    Me.livProcessInfo.Items.Clear()
                    PopulateProcessInfoList()
                    ReSizeListView(Me.livProcessInfo)
                    Me.btnPage2.Enabled = False
                    Me.btnPage3.Enabled = False
                    Me.btnPage1.Enabled = False
                    Me.lblModule.Visible = False
                Case "tpModules"
                    Me.livModule.Items.Clear()
                    Me.PopulateModuleList()
                    btnPage2_MouseClick(Nothing, Nothing)
                    Me.lblModule.Text = Localizator.SG.Tr(Localizator.SG.Tr("Усього: ", 1712), 1712) & Me.livModule.Items.Count & Localizator.SG.Tr(Localizator.SG.Tr("m.", 1713), 1713)
                    Me.lblModule.Visible = True
                    Me.btnPage3.Enabled = True
                Case "tpThreads"
                    Me.livThreads.Items.Clear()
                    Me.PopulateThreadsInfoList()
                    ReSizeListView(Me.livThreads)
                    Me.btnPage2.Enabled = False
                    Me.btnPage3.Enabled = False
                    Me.btnPage1.Enabled = False
                    Me.lblModule.Visible = False
                Case "tpExponent"
                    Me.livExponent.Items.Clear()
                    Me.PopulateExponentList()
                    ReSizeListView(Me.livExponent)
                    Me.btnPage2.Enabled = False
                    Me.btnPage3.Enabled = False
                    Me.btnPage1.Enabled = False
                    Me.lblModule.Visible = False
            End Select
        Catch
        End Try

    End Sub
#End Region

#Region "Other"

    ''' <summary>
    ''' Removes all selected rows, then selects the row that moved into the first removed row's
    ''' slot, or row 0 if that slot is now past the end. Example: five rows with row 4 removed
    ''' leaves four, so tmp equals the count and row 0 is selected. With row 2 removed, the former
    ''' row 3 becomes index 2 and is selected.
    ''' </summary>
    Public Shared Sub RemoveSelectedRows(ByVal a As ListView)
        If a.SelectedItems.Count = 0 Then Exit Sub
        Dim tmp As Short = a.SelectedItems(0).Index
        Dim ListViewItem As ListViewItem
        For Each ListViewItem In a.SelectedItems
            ListViewItem.Remove()
        Next
        If a.Items.Count > 0 Then
            If tmp <> a.Items.Count Then
                a.Items.Item(tmp).EnsureVisible()
                a.Items.Item(tmp).Selected = True
            Else
                a.Items.Item(0).EnsureVisible()
                a.Items.Item(0).Selected = True
            End If
        End If
        ' Returning focus to the list makes the new selection visible as the active one.
        a.Focus()
    End Sub

#End Region

End Class
