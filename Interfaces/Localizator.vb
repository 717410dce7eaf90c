Namespace Localizator

    ' The translation table is not part of the program: every text is given as written in the code.
    Public NotInheritable Class SG
        Private Sub New()
        End Sub

        Public Shared Function Tr(text As String, id As Integer, ParamArray args As Object()) As String
            If text Is Nothing Then Return String.Empty
            If args Is Nothing OrElse args.Length = 0 Then Return text
            Try
                Return String.Format(text, args)
            Catch ex As FormatException
                Return text
            End Try
        End Function
    End Class

End Namespace
