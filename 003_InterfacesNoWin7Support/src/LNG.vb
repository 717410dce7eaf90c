' Translation keys of the wait and folder dialogs. Their texts are not in the repository: left empty.
Public NotInheritable Class LNG
    Private Sub New()
    End Sub

    Public Const FOLDER_CHOOSE_FOLDER As String = ""
    Public Const PLEASEWAIT As String = ""
    Public Const WAITFORM_ABORTBTN As String = ""
    Public Const WAIT_FORM_IMPOSSIBLE As String = ""
End Class
