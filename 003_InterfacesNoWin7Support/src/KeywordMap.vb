' The host's keyword map: turns a value shown to the user (here the file of the chosen process) into the
' words of the user's language. The table of keywords is not in the repository, so a value comes back as given.
Public NotInheritable Class KeywordMap
    Private Sub New()
    End Sub

    Public Shared Function Translate(s As String) As String
        If s Is Nothing Then Return String.Empty
        Return s
    End Function
End Class
