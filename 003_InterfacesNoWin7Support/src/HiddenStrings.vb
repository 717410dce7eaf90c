' The table of hidden texts that ShellRegistry and SystemIntegration read by index (c(n)): its texts are not in the
' repository, so every entry is empty.
Module HiddenStrings
    Function c(index As Integer) As String
        Return ""
    End Function
End Module
