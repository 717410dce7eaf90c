Imports System.Text

Partial Class ShellExtensionsForm

    ' Change icon (1565), the counterpart of ItemListForm's: the shell's icon picker opens on the row's icon; the pick
    ' becomes the file type's icon, its first original icon is kept (WriteIconValue) for Restore (cDpbDel), and the row
    ' shows the new icon in red. Where the shell's picker is absent the call fails and nothing changes.
    Private Sub DeleteItem(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
        Try
            If Me.lvDpb.SelectedItems.Count < 1 Then Exit Sub
            Dim item As ListViewItem = Me.lvDpb.SelectedItems(0)
            Dim current As String = item.SubItems(2).Text
            Dim index As Integer = CInt(Val(ShellIconExtractor.SplitIconLocation(current)(1)))
            Dim picked As New StringBuilder(ShellIconExtractor.SplitIconLocation(current)(0), 500)
            If ShellIconExtractor.ParseIconLocation(Me.Handle, picked, picked.Capacity, index) = 0 Then Exit Sub
            Dim location As String = """" & picked.ToString & """," & index
            If item.SubItems(4).Text = "" Then
                WriteIconValue(item.SubItems(3).Text, current)
                item.SubItems(4).Text = current
            End If
            WriteDefaultValue(item.SubItems(3).Text, location)
            item.SubItems(2).Text = location
            Dim icon As Icon = ShellIconExtractor.ExtractIcon(picked.ToString, index)
            If icon IsNot Nothing Then
                Me.ImageList1.Images.Add(icon)
                item.ImageIndex = Me.ImageList1.Images.Count - 1
            End If
            item.ForeColor = Color.Red
            CheckItems(Nothing, Nothing)
            ShellNotifier.NotifyAssociationChanged()
        Catch ex As Exception
            ErrorLogger.b(ex)
        End Try
    End Sub

End Class
