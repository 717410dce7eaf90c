Imports System.Runtime.CompilerServices

' "text".Tr(id): Localizator.SG.Tr called as a String extension (ShellExtensionsForm and its designer call it so).
Public Module LocalizatorExtensions
    <Extension()>
    Public Function Tr(text As String, id As Integer) As String
        Return Localizator.SG.Tr(text, id)
    End Function
End Module
