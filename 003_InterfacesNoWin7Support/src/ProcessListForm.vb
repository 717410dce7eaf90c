' Shows the entries of ProcessTools.TreeNodes as a two-column list and lets the user remove them.
' Loading adds one row per entry in order, so a row's list index equals its TreeNodes index, which
' the delete handler relies on.
Partial Public Class ProcessListForm
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click

        Try
            Dim nIndex As Int16

            ' The index is read before Remove so the matching TreeNodes entry can be found; with
            ' nothing selected Item(0) throws and the empty Catch leaves both lists unchanged.
            nIndex = livKillProcessList.SelectedItems.Item(0).Index
            livKillProcessList.SelectedItems.Item(0).Remove()
            ProcessTools.TreeNodes.RemoveAt(nIndex)

        Catch
        End Try

    End Sub

    Private Sub frmKillSuspectProcess_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim arItems(1) As String
        Dim lviItem As ListViewItem

        Try

            For Each nodThisNode As DevExpress.XtraTreeList.Nodes.TreeListNode In ProcessTools.TreeNodes
                arItems(0) = nodThisNode.GetValue("")
                arItems(1) = nodThisNode.GetValue("")
                lviItem = New ListViewItem(arItems)
                livKillProcessList.Items.Add(lviItem)
            Next

        Catch

        End Try

    End Sub

End Class
