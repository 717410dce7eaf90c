' The texts of the screens' resource library that SmartAttributesPanel names (Tr keys, column names, the
' refresh caption, a separator). They are not in the repository: each is empty.
Public NotInheritable Class StringResources
    Private Sub New()
    End Sub

    Public Const AdditionInfo As String = ""
    Public Const Common As String = ""
    Public Const CommonGeneral As String = ""
    Public Const Current As String = ""
    Public Const DeviceDetailsFirstPage As String = ""
    Public Const DoubleColon As String = ""
    Public Const Empty As String = ""
    Public Const Fetch As String = ""
    Public Const Id As String = ""
    Public Const RawValues As String = ""
    Public Const Refresh As String = ""
End Class
