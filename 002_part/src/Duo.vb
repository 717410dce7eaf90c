' Texts of the launcher and Public_Programs classes (commands, key paths, value names). They are not in
' the repository: every member is declared, and left empty.
Public NotInheritable Class Duo
    Private Sub New()
    End Sub

    Public Shared ReadOnly Dot As String = ""
    Public Shared ReadOnly a As String = ""
    Public Shared ReadOnly ap As String = ""
    Public Shared ReadOnly c As String = ""
    Public Shared ReadOnly d As String = ""
    Public Shared ReadOnly e As String = ""
    Public Shared ReadOnly g As String = ""
    Public Shared ReadOnly k As String = ""
    Public Shared ReadOnly n As String = ""
    Public Shared ReadOnly q As String = ""
    Public Shared ReadOnly r As String = ""
    Public Shared ReadOnly s As String = ""
    Public Shared ReadOnly t As String = ""
    Public Shared ReadOnly u As String = ""
    Public Shared ReadOnly v As String = ""
    Public Shared ReadOnly w As String = ""
    Public Shared ReadOnly y As String = ""
    Public Shared ReadOnly z As String = ""
End Class
