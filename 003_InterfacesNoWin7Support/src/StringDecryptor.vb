' 003's name for the project's own string decoder (001 StringDecoder.Decode).
Public NotInheritable Class StringDecryptor
    Private Sub New()
    End Sub

    Public Shared Function DecodeString(encoded As String, seed As Integer) As String
        Return StringDecoder.Decode(encoded, seed)
    End Function
End Class
