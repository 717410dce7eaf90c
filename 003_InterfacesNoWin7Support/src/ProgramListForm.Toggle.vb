Partial Public Class ProgramListForm

    ' Ticking or clearing a row's enabled box (colServiceStarted) moves its entry between the enabled and the
    ' disabled place (StartupScanner.MoveEntry takes the place it is in now) and lists the entries again once the
    ' grid has finished the edit.
    Private Sub a(ByVal e As DevExpress.XtraGrid.Views.Base.CellValueChangedEventArgs)
        If e.Column IsNot colServiceStarted Then Return
        Dim item As ListViewItem = model.Items(e.RowHandle)
        model.MoveEntry(item, Not item.Checked)
        If IsHandleCreated Then BeginInvoke(New MethodInvoker(AddressOf fillingTable)) Else fillingTable()
    End Sub

End Class
