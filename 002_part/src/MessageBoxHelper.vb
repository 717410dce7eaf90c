' Asks the user a yes/no question before an action.
Public Class MessageBoxHelper
    Public Shared Function b(text As String) As DialogResult
        Return MessageBox.Show(text, Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
    End Function
End Class
