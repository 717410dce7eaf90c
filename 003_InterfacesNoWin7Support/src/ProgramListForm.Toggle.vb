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

    ' The host's part of the snapshot: when the page goes (the program closes) the entries found are saved
    ' (StartupScanner.SaveEntries), so that the next start marks the entries added since as new.
    Protected Overrides Sub OnHandleDestroyed(ByVal e As EventArgs)
        Try
            If IsBusy Then model.SaveEntries()
        Catch ex As Exception
            ErrorLogger.a(ex)
        End Try
        MyBase.OnHandleDestroyed(e)
    End Sub

End Class
