Imports Interfaces

' Keeps every tweak control that can undo its change; the main window's undo restores the changed ones.
Public NotInheritable Class ControlRegistry
    Private Shared ReadOnly Items As New List(Of IRestorable)()

    Private Sub New()
    End Sub

    Public Shared Sub Register(control As IRestorable)
        SyncLock Items
            If control IsNot Nothing AndAlso Not Items.Contains(control) Then Items.Add(control)
        End SyncLock
    End Sub

    Public Shared Sub AddObject(o As Object)
        Register(TryCast(o, IRestorable))
    End Sub

    ' Restores every registered control that was changed; returns how many.
    Public Shared Function RestoreModified() As Integer
        Dim changed As New List(Of IRestorable)()
        SyncLock Items
            For Each item As IRestorable In Items
                If item.IsModified() Then changed.Add(item)
            Next
        End SyncLock
        For Each item As IRestorable In changed
            Try
                item.Restore()
            Catch ex As Exception
                ErrorLogger.Show(ex)
            End Try
        Next
        Return changed.Count
    End Function
End Class
