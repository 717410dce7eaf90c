Imports System.ServiceProcess

Partial Public Class FileListPopulator

    ' The services list's details column: the service's own (key) name, beside its display name.
    Private Sub AddServiceDetails(ByVal item As ListViewItem, ByVal service As ServiceController)
        item.SubItems.Add(service.ServiceName)
    End Sub

End Class
