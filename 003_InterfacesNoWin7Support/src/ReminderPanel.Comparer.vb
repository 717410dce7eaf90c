Partial Class ReminderPanel
    ' The order of the reminders: the most severe first, then by title.
    Private NotInheritable Class ItemComparer
        Implements IComparer(Of AlertItem)

        Public Function Compare(x As AlertItem, y As AlertItem) As Integer Implements IComparer(Of AlertItem).Compare
            Dim bySeverity As Integer = y.Severity.CompareTo(x.Severity)
            If bySeverity <> 0 Then Return bySeverity
            Return String.Compare(x.Title, y.Title, StringComparison.CurrentCulture)
        End Function
    End Class
End Class
