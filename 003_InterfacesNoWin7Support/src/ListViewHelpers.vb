' Removes a ListView's selected rows, reselects a nearby row and refocuses the list.
Imports System.Windows.Forms

Public Class ListViewHelpers
    Public Shared Sub RemoveSelectedItems(ByVal lvw As ListView)
        If lvw.SelectedItems.Count <= 0 Then
            Return
        End If
        Dim index As Short = lvw.SelectedItems(0).Index
        For Each lst As ListViewItem In lvw.SelectedItems
            lst.Remove()
        Next
        If lvw.Items.Count > 0 Then
            ' Deleting rows 3 and 4 of 5 leaves index 3 equal to the new count 3, so row 0 is
            ' chosen.
            If index <> lvw.Items.Count Then
                lvw.Items(index).EnsureVisible()
                lvw.Items(index).Selected = True
            Else
                lvw.Items(0).EnsureVisible()
                lvw.Items(0).Selected = True
            End If
        End If
        lvw.Focus()
    End Sub
End Class
