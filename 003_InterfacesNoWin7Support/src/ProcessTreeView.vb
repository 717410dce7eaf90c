' Shows running processes in a DevExpress tree and lets the user refresh it, open or delete a
' process's file, change its priority, kill processes and check their signatures. RefreshTree
' loads rows through NodeLoader under a wait dialog and hands them to ProcessTools.PopulateTree.
' The grid is then read by column name: "Text" holds the file path, "Defragmentatión" the process
' ID and "Hide Comments" a status string. Kill actions share the ProcessTools.TreeNodes
' collection: nodes are gathered into it first, by the Collect methods or the mark button, and
' KillCollectedProcesses consumes it and clears it. CheckNode writes the status column that
' ProcessTree_NodeCellStyle reads to colour rows.
Imports System.IO
Imports System.Management
Imports System.Threading
Imports DevExpress.XtraBars
Imports DevExpress.XtraTreeList
Imports DevExpress.XtraTreeList.Nodes

Partial Public Class ProcessTreeView
    Implements IListHost

    ''' <summary>
    ''' Context menu built in the constructor and attached to ProcessTree, so a right-click on the
    ''' tree offers the same actions as the toolbar.
    ''' </summary>
    Private _contextMenu As ContextMenuStrip
    ''' <summary>
    ''' File path of the most recently focused node, taken from its "Text" column in
    ''' ProcessTree_FocusedNodeChanged.
    ''' </summary>
    Private _selectedPath As String
    ''' <summary>
    ''' Backing field for IsBusy; no code here sets it, so it changes only when a caller assigns the
    ''' property.
    ''' </summary>
    Private _isBusy As Boolean

    ''' <summary>
    ''' Builds the designer controls, then the context menu, toolbar look and glyphs. It ends with
    ''' UpdateCaptions so every caption is set before the control is first shown.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        'Инициализируем компоненты
        Me.InitializeComponent()
        ' The warning label is set here only, not in UpdateCaptions, so re-applying localization
        ' leaves this text as first set.
        Me.lblWarning.Text = Localizator.SG.Tr("Warning!!! Do not turn off and do not restart your computer while optimizations are performed! This can lead to an operating system loading error", 2559, New Object() {})
        ' Описываем контэкстное меню
        Me._contextMenu = New ContextMenuStrip()
        ' Menu images are drawn at 24×24 pixels whatever the source bitmap size.
        Me._contextMenu.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me._contextMenu.Items.Add(Localizator.SG.Tr("Refresh", 1243, New Object() {}), DirectCast(ImageLoader.b("ar_refresh"), Image), AddressOf Me.RefreshMenu_Click)
        Me._contextMenu.Items.Add(Localizator.SG.Tr("Open File Location", 1694, New Object() {}), DirectCast(ImageLoader.b("ar_openfile"), Image), AddressOf Me.OpenLocationMenu_Click)
        Me._contextMenu.Items.Add(Localizator.SG.Tr("Kill Process", 1236, New Object() {}), DirectCast(ImageLoader.b("ar_clear"), Image), AddressOf Me.ShowInfoMenu_Click)
        Me._contextMenu.Items.Add(Localizator.SG.Tr("Delete File", 1721, New Object() {}), DirectCast(ImageLoader.b("ar_clear"), Image), AddressOf Me.DeleteFileMenu_Click)
        Me._contextMenu.Items.Add(Localizator.SG.Tr("File Information", 1696, New Object() {}), DirectCast(ImageLoader.b("ar_clear"), Image), AddressOf Me.FindMissingMenu_Click)

        ' Handing the strip to the tree makes the tree open it on right-click; no separate mouse
        ' handling is needed.
        Me.ProcessTree.ContextMenuStrip = Me._contextMenu

        ' The bar controller gets a fixed skin, and the three bar-manager flags stop the user from
        ' rearranging or hiding toolbar items at run time.
        Me.barController.LookAndFeel.SkinName = "Office 2010 Black"
        Me.barManager.AllowQuickCustomization = False
        Me.barManager.AllowCustomization = False
        Me.barManager.ShowFullMenus = False

        Me.btnRefresh.Glyph = ImageLoader.b("clear")
        Me.btnOpenLocation.Glyph = ImageLoader.b("ar_refresh")
        Me.btnInfo.Glyph = ImageLoader.b("arrow_refresh")
        Me.subSettings.Glyph = ImageLoader.b("clear")
        Me.subTools.Glyph = ImageLoader.b("ar_refresh")
        Me.btnFindMissing.Glyph = ImageLoader.b("arrow_refresh")
        Me.UpdateCaptions()
    End Sub

    ''' <summary>
    ''' Sets every column, bar and button caption. It also serves as IListHost.ApplyLocalization, so
    ''' a host can call it again to re-apply captions; it only assigns text and has no other side
    ''' effects.
    ''' </summary>
    Private Sub UpdateCaptions() Implements IListHost.ApplyLocalization
        Me.colDisplayName.Caption = Localizator.SG.Tr("Model", 1714, New Object() {})
        Me.colProcess.Caption = Localizator.SG.Tr("Process", 1734, New Object() {})
        Me.colPath.Caption = Localizator.SG.Tr("Path", 1735, New Object() {})
        Me.colPid.Caption = Localizator.SG.Tr("PID", 1736, New Object() {})
        Me.colDescription.Caption = Localizator.SG.Tr("Serch", 1737, New Object() {})
        Me.colSignature.Caption = Localizator.SG.Tr("CheckFiles", 1738, New Object() {})
        Me.colStatus.Caption = Localizator.SG.Tr("ImageColumnName", 1739, New Object() {})
        Me.colState.Caption = Localizator.SG.Tr("ImageColumnName", 1740, New Object() {})
        Me.colLocation.Caption = Localizator.SG.Tr("Text", 1707, New Object() {})
        Me.colHash.Caption = Localizator.SG.Tr("HashColumn", 1741, New Object() {})
        Me.barTools.BarName = Localizator.SG.Tr("Tools", 1081, New Object() {})
        Me.barTools.Text = Localizator.SG.Tr("Tools", 1081, New Object() {})
        Me.btnRefresh.Caption = Localizator.SG.Tr("Refresh", 1243, New Object() {})
        Me.btnOpenLocation.Caption = Localizator.SG.Tr("Delete File", 1694, New Object() {})
        Me.btnInfo.Caption = Localizator.SG.Tr("Open File Location", 1236, New Object() {})
        Me.subSettings.Caption = Localizator.SG.Tr("Settings", 1742, New Object() {})
        Me.btnPriorityIdle.Caption = Localizator.SG.Tr("Hide Comments", 1720, New Object() {})
        Me.btnPriorityBelowNormal.Caption = Localizator.SG.Tr("ShowType", 1719, New Object() {})
        Me.btnPriorityLow.Caption = Localizator.SG.Tr("ClosePR", 1718, New Object() {})
        Me.btnPriorityRealtime.Caption = Localizator.SG.Tr("PR_RealTime", 1717, New Object() {})
        Me.btnPriorityHigh.Caption = Localizator.SG.Tr("PR_High", 1716, New Object() {})
        Me.btnPriorityAboveNormal.Caption = Localizator.SG.Tr("FastDelete", 1715, New Object() {})
        Me.subTools.Caption = Localizator.SG.Tr(Localizator.SG.Tr("Hide Comments", 1721, New Object() {}), 1721, New Object() {})
        Me.btnDeleteSelected.Caption = Localizator.SG.Tr(Localizator.SG.Tr("Hide Comments", 1721, New Object() {}), 1721, New Object() {})
        Me.btnDeleteAll.Caption = Localizator.SG.Tr("Search for Missing Files", 1743, New Object() {})
        Me.subMultiSearch.Caption = Localizator.SG.Tr(Localizator.SG.Tr("Search Processes", 1744, New Object() {}), 1744, New Object() {})
        Me.btnProcessList.Caption = Localizator.SG.Tr(Localizator.SG.Tr("Hide Comments", 1745, New Object() {}), 1745, New Object() {})
        Me.btnMarkNode.Caption = Localizator.SG.Tr(Localizator.SG.Tr("Hide Comments", 1746, New Object() {}), 1746, New Object() {})
        Me.btnPurge.Caption = Localizator.SG.Tr("Search Processes", 1747, New Object() {})
        Me.btnFindMissing.Caption = Localizator.SG.Tr("Open File Location", 1696, New Object() {})
        Me.barMainMenu.BarName = Localizator.SG.Tr("Main Menu", 1252, New Object() {})
        Me.barMainMenu.Text = Localizator.SG.Tr("Main Menu", 1252, New Object() {})
        Me.subExtra.Caption = Localizator.SG.Tr(Localizator.SG.Tr("Search Processes", 1744, New Object() {}), 1744, New Object() {})
        Me.btnExtra1.Caption = Localizator.SG.Tr(Localizator.SG.Tr("Search Processes", 1745, New Object() {}), 1745, New Object() {})
        Me.btnExtra2.Caption = Localizator.SG.Tr(Localizator.SG.Tr("Search Processes", 1746, New Object() {}), 1746, New Object() {})
        Me.btnExtra3.Caption = Localizator.SG.Tr("Search Processes", 1747, New Object() {})
        Me.lblInfo.Text = Localizator.SG.Tr("Strongly save filesystem tweaks, autoruns, services, security onsernes, windows policy, registry batches, group policies, IFEO, DLL, and a lot more.", 1748, New Object() {})
    End Sub

    ''' <summary>
    ''' Hides three columns by setting VisibleIndex to -1, which removes them from view but keeps
    ''' their data, then reloads the tree. Any failure, such as a missing column name, is logged and
    ''' the remaining steps are skipped.
    ''' </summary>
    Public Sub HideTechnicalColumns()
        Try
            Me.ProcessTree.Columns("PID").VisibleIndex = -1
            Me.ProcessTree.Columns("Scaners").VisibleIndex = -1
            Me.ProcessTree.Columns("Tweaks").VisibleIndex = -1
            Me.RefreshTree()
        Catch ex As Exception
            ErrorLogger.b(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Plain flag required by IListHost; reading or writing it has no other effect in this class.
    ''' </summary>
    Public Property IsBusy() As Boolean Implements IListHost.IsBusy
        Get
            Return Me._isBusy
        End Get
        Set(ByVal value As Boolean)
            Me._isBusy = value
        End Set
    End Property

    ''' <summary>
    ''' Context-menu items pass a plain EventArgs, so the TryCast yields Nothing; the target handler
    ''' does not read its event argument, so this is harmless.
    ''' </summary>
    Private Sub FindMissingMenu_Click(sender As Object, e As EventArgs)
        Me.btnFindMissing_ItemClick(sender, TryCast(e, ItemClickEventArgs))
    End Sub

    ''' <summary>
    ''' Forwards to the toolbar handler, which opens Explorer on the focused node's file.
    ''' </summary>
    Private Sub OpenLocationMenu_Click(sender As Object, e As EventArgs)
        Me.btnOpenLocation_ItemClick(sender, TryCast(e, ItemClickEventArgs))
    End Sub

    ''' <summary>
    ''' Deletes only the focused node's file (all = False), after the confirmation in DeleteFiles.
    ''' </summary>
    Private Sub DeleteFileMenu_Click(sender As Object, e As EventArgs)
        Me.DeleteFiles(False)
    End Sub

    Private Sub RefreshMenu_Click(sender As Object, e As EventArgs)
        Me.RefreshTree()
    End Sub

    ''' <summary>
    ''' The viewer form is given this control as its owner object, but it is only shown when a node
    ''' has focus. With no focused node the menu click does nothing visible.
    ''' </summary>
    Private Sub ShowInfoMenu_Click(sender As Object, e As EventArgs)
        Dim infoForm As New ProcessViewerForm(Me)
        If Me.ProcessTree.FocusedNode IsNot Nothing Then
            infoForm.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Reloads the whole tree. Existing nodes are cleared, the image lists are trimmed, and the
    ''' data is fetched under a wait dialog before PopulateTree rebuilds the nodes. The cursor is
    ''' restored in Finally, so it returns to normal even when loading fails and the error is
    ''' logged.
    ''' </summary>
    Public Sub RefreshTree() Implements IListHost.Load
        ' 32-bit depth keeps the alpha channel of the process icons that PopulateTree adds.
        Me._nodeImages.ColorDepth = ColorDepth.Depth32Bit
        Me.Cursor = Cursors.WaitCursor
        Me.ProcessTree.ClearNodes()
        Try
            Dim loader As New NodeLoader
            ' Shrinks the list until two images remain, always removing the second-to-last one.
            ' For five images [0..4] it removes 3, then 2, then 1, leaving images 0 and 4, so the
            ' first and last fixed images survive for the next load.
            While Me._nodeImages.Images.Count > 2
                Try
                    If Not Me._nodeImages.Images.Count = 0 Then
                        Me._nodeImages.Images.RemoveAt(Me._nodeImages.Images.Count - 2)
                    End If
                    ' The secondary list is trimmed one image per pass of the same loop, so how
                    ' far it shrinks depends on the node image count. A removal that throws, for
                    ' example RemoveAt(-1) on a one-image list, is swallowed by the empty Catch.
                    If Not Me._secondaryImages.Images.Count = 0 Then
                        Me._secondaryImages.Images.RemoveAt(Me._secondaryImages.Images.Count - 2)
                    End If
                Catch

                End Try
            End While
            ' Cleared first so a load that fails inside the dialog leaves Nothing rather than the
            ' previous results.
            loader.LoadedEntries = Nothing
            ' The wait dialog runs loader.Load; the results come back through the loader's field,
            ' because a MethodInvoker cannot return a value.
            WaitDialog.ShowWithOwner(Nothing, Localizator.SG.Tr("Loading Base", 1722, New Object() {}), New MethodInvoker(AddressOf loader.Load))
            ProcessTools.PopulateTree(Me.ProcessTree, Me._nodeImages, loader.LoadedEntries)

            Me.Cursor = Cursors.Default
        Catch ex As Exception
            ErrorLogger.b(ex)
        Finally
            Me.Cursor = Cursors.Default
        End Try
        Me.ProcessTree.Refresh()
    End Sub

    Private Sub ProcessTree_FocusedNodeChanged(sender As Object, e As FocusedNodeChangedEventArgs)
        If e.Node IsNot Nothing Then
            Me._selectedPath = CStr(e.Node.GetValue("Text"))
            ' The status label shows the localized prefix followed by the path after
            ' KeywordMap.Translate.
            Me.lblInfo.Text = Localizator.SG.Tr("File Location: {0}", 1723, New Object() {}) & KeywordMap.Translate(Me._selectedPath)
        End If
    End Sub

    ''' <summary>
    ''' Colours each row from its status column. The checks run in a fixed order and the first match
    ''' wins. The focused row keeps default colours, and any exception, such as a missing column,
    ''' leaves the row unstyled.
    ''' </summary>
    Private Sub ProcessTree_NodeCellStyle(sender As Object, e As GetCustomNodeCellStyleEventArgs)
        Try
            If e.Node Is Me.ProcessTree.FocusedNode Then Exit Sub
            If e.Node("Text").ToString Is Nothing Then Exit Sub
            ' "Not Signed" status turns the text blue before any other test.
            If e.Node("Hide Comments").ToString = Localizator.SG.Tr("Not Signed", 1663, New Object() {}) Then
                e.Appearance.ForeColor = Color.Blue
                Exit Sub
            ElseIf e.Node("Scaners").ToString = "" Then
                e.Appearance.ForeColor = Color.Navy
                Exit Sub
            ElseIf e.Node("Hide Comments").ToString = Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr("Hidden", 1732, New Object() {}), 1732, New Object() {}), 1732, New Object() {}), 1732, New Object() {}) Then
                e.Appearance.ForeColor = Color.Maroon
                Exit Sub
            ElseIf e.Node("Hide Comments").ToString = Localizator.SG.Tr(Localizator.SG.Tr("Suspicious", 1733, New Object() {}), 1733, New Object() {}) Then
                e.Appearance.ForeColor = Color.Red
                Exit Sub
                'Выделение строки процесса обозначающего коренной процесс записей
            ElseIf e.Node("Text").ToString <> "" AndAlso e.Node("Hide Comments").ToString <> Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr("Loaded", 1732, New Object() {}), 1732, New Object() {}), 1732, New Object() {}), 1732, New Object() {}) Then
                e.Appearance.BackColor = Color.White
                e.Appearance.ForeColor = Color.Navy
                Exit Sub
            End If
        Catch
        End Try
    End Sub

    Private Sub ProcessTree_NodeChanged(sender As Object, e As NodeChangedEventArgs)
    End Sub

    ''' <summary>
    ''' Asks for confirmation, then walks every root and its descendants with CollectUnmatchedNodes,
    ''' adding matches to ProcessTools.TreeNodes, and kills them all. Each root is collected inside
    ''' its own Try, so one failing subtree does not stop the rest, and DoEvents keeps the window
    ''' painting between roots.
    ''' </summary>
    Private Sub ConfirmKillUnmatched()
        If MessageBox.Show(Localizator.SG.Tr("This operation will immediately remove the processes running from the list. It is not recommended!!! Do you really want to destroy all the processes running from the list?", 1724, New Object() {}), Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr("ZAP", 1725, New Object() {}), 1725, New Object() {}), 1725, New Object() {}), 1725, New Object() {}), 1725, New Object() {}), MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            For i As Integer = 0 To Me.ProcessTree.Nodes.Count - 1
                Try
                    ProcessTreeView.CollectUnmatchedNodes(Me.ProcessTree.Nodes(i))
                Catch ex As Exception
                    ErrorLogger.b(ex)
                End Try
                Application.DoEvents()
            Next
            Me.KillCollectedProcesses()
        End If
    End Sub

    ''' <summary>
    ''' Same flow as ConfirmKillUnmatched, but nodes are chosen by CollectFlaggedNodes, which
    ''' matches on the status values set during checking.
    ''' </summary>
    Private Sub ConfirmKillFlagged()
        If MessageBox.Show(Localizator.SG.Tr("This operation will immediately exit the processes running from the list!!! Do you really want to release off all the processes running from the list??", 1726, New Object() {}), Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr("CloseOK", 1725, New Object() {}), 1725, New Object() {}), 1725, New Object() {}), 1725, New Object() {}), 1725, New Object() {}), MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            For i As Integer = 0 To Me.ProcessTree.Nodes.Count - 1
                Try
                    ProcessTreeView.CollectFlaggedNodes(Me.ProcessTree.Nodes(i))
                Catch ex As Exception
                    ErrorLogger.b(ex)
                End Try
                Application.DoEvents()
            Next
            Me.KillCollectedProcesses()
        End If
    End Sub

    ''' <summary>
    ''' Kills whatever is already in ProcessTools.TreeNodes, for example nodes added with the mark
    ''' button; nothing is collected here first.
    ''' </summary>
    Private Sub ConfirmKillCollected()
        If MessageBox.Show(Localizator.SG.Tr("Warning!!! This operation will destroy the filenames of all methods running from the list and will render EXECUTEABLE system files inoperative. Do you absolutely agree with this operation??? *Do not run this cleaner without a full system backup and a serious reason.", 1731, New Object() {}), Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr("Insider", 1725, New Object() {}), 1725, New Object() {}), 1725, New Object() {}), 1725, New Object() {}), 1725, New Object() {}), MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            Try
                Me.KillCollectedProcesses()
            Catch ex As Exception
                ErrorLogger.b(ex)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Kills each collected process by the PID in "Defragmentatión", waits three seconds, then
    ''' lists live process IDs through WMI's Win32_Process class. A collected node is removed from
    ''' the tree only when its PID no longer appears, so rows of processes that survived the kill
    ''' stay visible. The shared collection is emptied at the end in every case.
    ''' </summary>
    Private Sub KillCollectedProcesses()
        Dim values As New ArrayList()
        Dim treeListNode As TreeListNode

        For Each treeListNode In ProcessTools.TreeNodes
            Try
                ' A PID that no longer exists, or a process that cannot be terminated, raises an
                ' exception that is logged; the loop continues with the next node.
                Process.GetProcessById(CInt(treeListNode.GetValue("Defragmentatión"))).Kill()
                Application.DoEvents()
            Catch ex As Exception
                ErrorLogger.b(ex)
            End Try
        Next treeListNode
        ' The pause gives terminated processes time to exit before the survivor check below.
        Thread.Sleep(3000)
        Dim managementClass As New ManagementClass("Win32_Process")
        Dim managementObjectCollection As ManagementObjectCollection = managementClass.GetInstances()

        Dim managementObject As ManagementObject

        For Each managementObject In managementObjectCollection
            ' IDs are stored as strings so they can be compared with the cell value in the loop
            ' below.
            values.Add(managementObject.Item("ProcessId").ToString())
        Next managementObject
        Dim flag As Boolean = False
        For Each treeListNode In ProcessTools.TreeNodes
            Try
                For Each str As String In values
                    Try
                        ' flag becomes True if any live PID equals this node's PID. It is reset
                        ' after each node, so one match cannot carry over to the next node.
                        If str = treeListNode.GetValue("Defragmentatión") Then
                            flag = True
                        End If
                    Catch ex As Exception
                        ErrorLogger.b(ex)
                    End Try
                Next str
            Catch ex As Exception
                ErrorLogger.b(ex)
            End Try

            If Not flag Then
                Me.ProcessTree.BeginUpdate()
                Try
                    Me.ProcessTree.DeleteNode(treeListNode)
                Catch ex As Exception
                    ErrorLogger.b(ex)
                End Try

                Me.ProcessTree.EndUpdate()
            End If
            flag = False
        Next treeListNode
        values.Clear()

        ' Emptying the collection prevents a later purge from killing the same PIDs again.
        ProcessTools.TreeNodes.Clear()
    End Sub

    ''' <summary>
    ''' Recursively adds the node and every descendant whose status or model value equals one of the
    ''' localized flagged labels. A parent is added before its children.
    ''' </summary>
    Private Shared Sub CollectFlaggedNodes(node As TreeListNode)
        If node.GetValue(Localizator.SG.Tr("File Information", 1107, New Object() {})) = Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr("['Не подписан']", 1732, New Object() {}), 1732, New Object() {}), 1732, New Object() {}), 1732, New Object() {}) OrElse node.GetValue(Localizator.SG.Tr("Model", 1107, New Object() {})) = Localizator.SG.Tr(Localizator.SG.Tr("Здоров'я", 1733, New Object() {}), 1733, New Object() {}) Then
            ProcessTools.TreeNodes.Add(node)
        End If

        For Each childNode As TreeListNode In node.Nodes
            ProcessTreeView.CollectFlaggedNodes(childNode)
        Next childNode
    End Sub

    ''' <summary>
    ''' Adds every node whose "Device.txt_display_name" value differs from that same literal text,
    ''' then recurses into children. A node whose value is Nothing throws on ToString, and the
    ''' exception goes to the per-root Try in the caller.
    ''' </summary>
    Private Shared Sub CollectUnmatchedNodes(node As TreeListNode)
        If node.GetValue("Device.txt_display_name").ToString() <> "Device.txt_display_name" Then
            ProcessTools.TreeNodes.Add(node)
        End If

        For Each childNode As TreeListNode In node.Nodes
            ProcessTreeView.CollectUnmatchedNodes(childNode)
        Next childNode
    End Sub

    ''' <summary>
    ''' Depth-first kill of every descendant. Each child is killed before its own children are
    ''' visited. If killing a child throws, its recursion is skipped too, so that child's subtree is
    ''' left running.
    ''' </summary>
    Private Shared Sub KillChildProcesses(node As TreeListNode)
        Dim lastIndex As Short = CShort(node.Nodes.Count - 1)
        Dim index As Short = 0
        Do While index <= lastIndex
            Try
                Process.GetProcessById(CInt(node.Nodes(index).GetValue("Defragmentatión"))).Kill()
                ProcessTreeView.KillChildProcesses(node.Nodes(index))
            Catch ex As Exception
                ErrorLogger.b(ex)
            End Try

            index += 1S
        Loop
    End Sub

    ''' <summary>
    ''' Sets a node's status, then recurses into its children. It first shows a loading status and
    ''' scrolls the node into view, with DoEvents so the user sees progress. Known system files get
    ''' an empty status, and nodes with an empty "Scaners" value get a cleared label. All others are
    ''' judged by GetSignatureStatus. Any exception during this part sets the not-signed label.
    ''' </summary>
    Private Sub CheckNode(node As TreeListNode)
        Try
            node.SetValue("Hide Comments", Localizator.SG.Tr("Loaded", 1663, New Object() {}))
            Application.DoEvents()
            Me.ProcessTree.MakeNodeVisible(node)
            Application.DoEvents()
            If ProcessTreeView.IsKnownSystemFile(CStr(node.GetValue("Text")), CStr(node.GetValue("Defragmentatión"))) Then
                node.SetValue("Hide Comments", "")
            Else
                If Not node.GetValue("Scaners") <> "" Then
                    node.SetValue("Hide Comments", Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr("Clear", 1732, New Object() {}), 1732, New Object() {}), 1732, New Object() {}), 1732, New Object() {}))
                Else
                    Dim text As String = ProcessTreeView.GetSignatureStatus(CStr(node.GetValue("Text")), CStr(node.GetValue("Trojan's.txt_device_vendor")))
                    ' GetSignatureStatus returns the value from the "Trojan's.txt_device_vendor"
                    ' column unchanged. A value containing "hidden" is rewritten to the literal
                    ' "Not Signed", which NodeCellStyle shows in blue when the localized label
                    ' matches.
                    If text.ToLower.Contains("hidden") Then
                        node.SetValue("Hide Comments", "Not Signed")
                    Else
                        If Not String.IsNullOrEmpty(TryCast(node.GetValue("Text"), String)) AndAlso node.GetValue("Hide Comments").ToString.ToLower.Contains("suspicious") Then
                            node.SetValue("Hide Comments", Localizator.SG.Tr(Localizator.SG.Tr("Hidden", 1733, New Object() {}), 1733, New Object() {}))
                        Else
                            ' An empty result means sigcheck reported the file as unsigned or the
                            ' call failed, so the localized not-signed label is used instead.
                            If text <> "" Then
                                node.SetValue("Hide Comments", text)
                            Else
                                node.SetValue("Hide Comments", Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr("Not Signed", 1732, New Object() {}), 1732, New Object() {}), 1732, New Object() {}), 1732, New Object() {}))
                            End If
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            node.SetValue("Hide Comments", Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr("Not Signed", 1732, New Object() {}), 1732, New Object() {}), 1732, New Object() {}), 1732, New Object() {}))
        End Try

        ' Children are checked even when this node's own check failed, because this block sits
        ' outside the first Try. A failure while recursing is swallowed and stops the remaining
        ' siblings.
        Try
            Dim flag As Boolean = node.Nodes.Count > 0
            If flag Then
                Dim lastIndex As Short = CShort(node.Nodes.Count - 1)
                Dim index As Short = 0
                Do While index <= lastIndex
                    Me.CheckNode(node.Nodes(index))
                    index += 1S
                Loop
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Runs sigcheck.exe on the path and reads its output. It returns "" as soon as a line contains
    ''' "not signed", and otherwise returns the status passed in. A status equal to "Not Signed"
    ''' skips the tool and is returned as is. If the tool cannot start or reading fails, the empty
    ''' Catch leads to returning "".
    ''' </summary>
    Public Shared Function GetSignatureStatus(path As String, status As String) As String
        Try
            If status <> "Not Signed" Then
                Dim proc As New Process()
                proc.StartInfo.UseShellExecute = False
                proc.StartInfo.RedirectStandardOutput = True
                proc.StartInfo.CreateNoWindow = True
                proc.StartInfo.FileName = "sigcheck.exe"
                ' Quotes are stripped from the path before it is wrapped in quotes, so a path
                ' containing a quote still forms one argument; /accepteula stops the tool from
                ' waiting on a licence prompt.
                proc.StartInfo.Arguments = "/s " & ControlChars.Quote & Replace(path, ControlChars.Quote, "") & ControlChars.Quote & " /accepteula"
                proc.Start()
                Dim standardOutput As StreamReader = proc.StandardOutput
                While Not standardOutput.EndOfStream
                    Dim text As String = standardOutput.ReadLine()
                    If text.ToLower.Contains("not signed") Then
                        Return ""
                    End If
                End While
                ' The reader and process are closed only on this path. The early Return above and
                ' the exception path leave both open.
                standardOutput.Close()
                proc.Close()
                Return status
            Else
                Return status
            End If
        Catch
        End Try
        Return ""
    End Function

    ''' <summary>
    ''' Checks every root and, through CheckNode, every descendant. The tree is disabled meanwhile
    ''' so the user cannot change focus or edit nodes; Finally re-enables it even if a check throws.
    ''' </summary>
    Private Sub CheckAllNodes()
        Try
            Me.ProcessTree.Enabled = False
            Dim lastIndex As Short = CShort(Me.ProcessTree.Nodes.Count - 1)
            Dim index As Short = 0
            Do While index <= lastIndex
                Me.CheckNode(Me.ProcessTree.Nodes(index))
                index += 1S
            Loop
        Finally
            Me.ProcessTree.Enabled = True
        End Try
    End Sub

    ''' <summary>
    ''' Returns True when the lower-cased path matches the Select Case list, which matches an empty
    ''' path. Otherwise it returns True only when the signer value is "1" or "0". Both arguments
    ''' Nothing returns False.
    ''' </summary>
    Private Shared Function IsKnownSystemFile(path As String, signer As String) As Boolean
        If signer Is Nothing AndAlso path Is Nothing Then
            Return False
        End If
        Select Case path.ToLower()
            Case "", "", "", "", "", "", "", "", ""
                Return True
        End Select
        Return Not String.IsNullOrEmpty(signer) AndAlso (signer.ToLower = "1" OrElse signer.ToLower = "0")
    End Function

    Private Sub btnRefresh_ItemClick(sender As Object, e As ItemClickEventArgs)
        Me.RefreshTree()
    End Sub

    Private Sub btnOpenLocation_ItemClick(sender As Object, e As ItemClickEventArgs)
        Try
            ' Explorer's /SELECT switch opens the containing folder with the file highlighted.
            ' With no focused node, the null access is logged and nothing opens.
            Process.Start("explorer", CStr("/SELECT," & ControlChars.Quote & Me.ProcessTree.FocusedNode.GetValue("Text") & ControlChars.Quote))
        Catch ex As Exception
            ErrorLogger.b(ex)
        End Try
    End Sub

    Private Sub btnInfo_ItemClick(sender As Object, e As ItemClickEventArgs)
        Dim infoForm As New ProcessViewerForm(Me)
        If Me.ProcessTree.FocusedNode IsNot Nothing Then
            infoForm.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Each priority button writes its label into the node's display column and passes the same
    ''' localized string to ProcessTools.SetProcessPriority. The grid therefore shows exactly the
    ''' value that was requested. It does not read back the priority the process actually got.
    ''' </summary>
    Private Sub btnPriorityAboveNormal_ItemClick(sender As Object, e As ItemClickEventArgs)
        Me.ProcessTree.FocusedNode.SetValue("Device.txt_display_name", Localizator.SG.Tr(Localizator.SG.Tr("Idle", 1715, New Object() {}), 1715, New Object() {}))
        Dim processId As Integer = CInt(Me.ProcessTree.FocusedNode.GetValue("Defragmentatión"))
        ProcessTools.SetProcessPriority(processId, Localizator.SG.Tr(Localizator.SG.Tr("Idle", 1715, New Object() {}), 1715, New Object() {}))
    End Sub

    Private Sub btnPriorityBelowNormal_ItemClick(sender As Object, e As ItemClickEventArgs)
        Me.ProcessTree.FocusedNode.SetValue("Device.txt_display_name", Localizator.SG.Tr(Localizator.SG.Tr("High", 1719, New Object() {}), 1719, New Object() {}))
        Dim processId As Integer = CInt(Me.ProcessTree.FocusedNode.GetValue("Defragmentatión"))
        ProcessTools.SetProcessPriority(processId, Localizator.SG.Tr(Localizator.SG.Tr("High", 1719, New Object() {}), 1719, New Object() {}))
    End Sub

    Private Sub btnPriorityIdle_ItemClick(sender As Object, e As ItemClickEventArgs)
        Me.ProcessTree.FocusedNode.SetValue("Device.txt_display_name", Localizator.SG.Tr(Localizator.SG.Tr("Realtime", 1720, New Object() {}), 1720, New Object() {}))
        Dim processId As Integer = CInt(Me.ProcessTree.FocusedNode.GetValue("Defragmentatión"))
        ProcessTools.SetProcessPriority(processId, Localizator.SG.Tr(Localizator.SG.Tr("Realtime", 1720, New Object() {}), 1720, New Object() {}))
    End Sub

    Private Sub btnPriorityRealtime_ItemClick(sender As Object, e As ItemClickEventArgs)
        Me.ProcessTree.FocusedNode.SetValue("Device.txt_display_name", Localizator.SG.Tr(Localizator.SG.Tr("Normal", 1717, New Object() {}), 1717, New Object() {}))
        Dim processId As Integer = CInt(Me.ProcessTree.FocusedNode.GetValue("Defragmentatión"))
        ProcessTools.SetProcessPriority(processId, Localizator.SG.Tr(Localizator.SG.Tr("Normal", 1717, New Object() {}), 1717, New Object() {}))
    End Sub

    Private Sub btnPriorityHigh_ItemClick(sender As Object, e As ItemClickEventArgs)
        Me.ProcessTree.FocusedNode.SetValue("Device.txt_display_name", Localizator.SG.Tr(Localizator.SG.Tr("Below Normal", 1716, New Object() {}), 1716, New Object() {}))
        Dim processId As Integer = CInt(Me.ProcessTree.FocusedNode.GetValue("Defragmentatión"))
        ProcessTools.SetProcessPriority(processId, Localizator.SG.Tr(Localizator.SG.Tr("Below Normal", 1716, New Object() {}), 1716, New Object() {}))
    End Sub

    Private Sub btnPriorityLow_ItemClick(sender As Object, e As ItemClickEventArgs)
        Me.ProcessTree.FocusedNode.SetValue("Device.txt_display_name", Localizator.SG.Tr(Localizator.SG.Tr("Above Normal", 1718, New Object() {}), 1718, New Object() {}))
        Dim processId As Integer = CInt(Me.ProcessTree.FocusedNode.GetValue("Defragmentatión"))
        ProcessTools.SetProcessPriority(processId, Localizator.SG.Tr(Localizator.SG.Tr("Above Normal", 1718, New Object() {}), 1718, New Object() {}))
    End Sub

    Private Sub btnDeleteSelected_ItemClick(sender As Object, e As ItemClickEventArgs)
        Me.DeleteFiles(False)
    End Sub

    Private Sub btnDeleteAll_ItemClick(sender As Object, e As ItemClickEventArgs)
        Me.DeleteFiles(True)
    End Sub

    ' Deletes the file of the focused process, or (all) the files of every marked process, once the user agrees.
    Private Sub DeleteFiles(all As Boolean)
        Dim files As New List(Of String)
        Dim nodes As New ArrayList(ProcessTools.TreeNodes)
        ' Without all, the list holds only the focused node. With all, it is a copy of the shared
        ' marked collection, so deleting files never changes that collection.
        If Not all Then nodes = New ArrayList From {Me.ProcessTree.FocusedNode}
        For Each node As TreeListNode In nodes
            Dim path As String = If(node Is Nothing, Nothing, CStr(node.GetValue("Text")))
            ' File.Exists returns False for Nothing or missing paths, so absent files and empty
            ' rows are skipped, and duplicates across marked nodes are kept once.
            If File.Exists(path) AndAlso Not files.Contains(path) Then files.Add(path)
        Next
        If files.Count = 0 Then Exit Sub
        ' One dialog lists every path; any answer but Yes deletes nothing.
        If MessageBox.Show(String.Join(Environment.NewLine, files.ToArray()), Localizator.SG.Tr("Delete File", 1721, New Object() {}), MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> DialogResult.Yes Then Exit Sub
        For Each path As String In files
            Try
                ' Each delete runs on its own, so a locked or protected file is logged and the
                ' rest are still deleted. Tree rows are not updated afterwards.
                File.Delete(path)
            Catch ex As Exception
                ErrorLogger.b(ex)
            End Try
        Next
    End Sub

    ''' <summary>
    ''' Shows a wait cursor around the flagged-kill flow; the cursor reset runs after the
    ''' confirmation dialog and the kills return.
    ''' </summary>
    Private Sub KillFlagged_ItemClick(sender As Object, e As ItemClickEventArgs)
        Me.Cursor = Cursors.WaitCursor
        Me.ConfirmKillFlagged()
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub KillUnmatched_ItemClick(sender As Object, e As ItemClickEventArgs)
        Me.Cursor = Cursors.WaitCursor
        Me.ConfirmKillUnmatched()
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub btnProcessList_ItemClick(sender As Object, e As ItemClickEventArgs)
        Dim listForm As New ProcessListForm
        listForm.ShowDialog()
    End Sub

    Private Sub btnMarkNode_ItemClick(sender As Object, e As ItemClickEventArgs)
        Try
            ' Adds the focused node to the shared collection used by the purge and delete-all
            ' actions; adding the same node twice stores it twice.
            ProcessTools.TreeNodes.Add(Me.ProcessTree.FocusedNode)
        Catch
        End Try
    End Sub

    Private Sub btnPurge_ItemClick(sender As Object, e As ItemClickEventArgs)
        Me.Cursor = Cursors.WaitCursor
        Me.ConfirmKillCollected()
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub btnFindMissing_ItemClick(sender As Object, e As ItemClickEventArgs)
        Me.Cursor = Cursors.WaitCursor
        Me.CheckAllNodes()
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub ProcessTreeView_Paint(sender As Object, e As PaintEventArgs)
        ' Repaints the tree whenever this control paints, keeping the tree drawn after the host is
        ' redrawn.
        Me.ProcessTree.Refresh()
    End Sub

    ''' <summary>
    ''' Holds the load result so the parameterless Load delegate run by the wait dialog can return
    ''' it to RefreshTree.
    ''' </summary>
    Private NotInheritable Class NodeLoader
        Public LoadedEntries As List(Of String())

        Public Sub Load()
            ' Each entry is one string array per process row, in the form PopulateTree expects.
            Me.LoadedEntries = ProcessTools.GetProcessInfoList()
        End Sub
    End Class

End Class
