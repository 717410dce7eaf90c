' Message boxes of the screens: b asks yes/no (as 002's MessageBoxHelper.b); the others tell the user something.
Public Class ConfirmDialog
    Inherits MessageBoxHelper

    Public Shared Sub ShowMessage(text As String)
        MessageBox.Show(text, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Public Shared Sub Info(text As String)
        ShowMessage(text)
    End Sub

    Public Shared Sub success(text As String)
        ShowMessage(text)
    End Sub

    Public Shared Sub advice(text As String)
        MessageBox.Show(text, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
    End Sub

    Public Shared Sub c(text As String)
        advice(text)
    End Sub

    Public Shared Sub d(text As String)
        advice(text)
    End Sub
End Class
