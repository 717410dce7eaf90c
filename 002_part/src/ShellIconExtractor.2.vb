' The names under which the 003 screens call ShellIconExtractor (as IconExtractor, a project import of 003).
Partial Class ShellIconExtractor

    ''' <summary>
    ''' Same result as GetIcon: both forward these three arguments to GetFileIcon.
    ''' </summary>
    Public Shared Function a(ByVal fileName As String, ByVal size As IconSize, ByVal saveAs As String) As Icon
        Return GetFileIcon(fileName, size, saveAs)
    End Function

    ''' <summary>
    ''' Chosen over the other overloads of a by its Short index and Boolean; returns
    ''' ExtractIconExBitmap's bitmap as it comes.
    ''' </summary>
    Public Shared Function a(ByVal fileName As String, ByVal iconIdx As Short, ByVal large As Boolean) As Bitmap
        Return ExtractIconExBitmap(fileName, iconIdx, large)
    End Function

    Public Shared Function a(ByVal iconLocation As String) As String()
        Return SplitIconLocation(iconLocation)
    End Function

    ''' <summary>
    ''' index is ByRef, so whatever ParseIconLocation writes into it reaches the caller; its Integer
    ''' result is passed through.
    ''' </summary>
    Public Shared Function a(ByVal owner As IntPtr, ByVal location As System.Text.StringBuilder, ByVal size As Integer, ByRef index As Integer) As Integer
        Return ParseIconLocation(owner, location, size, index)
    End Function

    Public Shared Function b(ByVal fileName As String, ByVal iconIdx As Integer) As Icon
        Return ExtractIcon(fileName, iconIdx)
    End Function

    Public Shared Function GetIcon(ByVal fileName As String, ByVal size As IconSize, ByVal saveAs As String) As Icon
        Return GetFileIcon(fileName, size, saveAs)
    End Function
End Class
