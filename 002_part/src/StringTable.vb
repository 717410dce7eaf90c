' 002's names for the project's own string decoder (001 StringDecoder.Decode).
Public NotInheritable Class StringTable
    ''' <summary>
    ''' Private constructor, so the class is used only through its shared functions.
    ''' </summary>
    Private Sub New()
    End Sub

    ''' <summary>
    ''' Decode, a and GetString all return StringDecoder.Decode(encoded, seed) unchanged.
    ''' </summary>
    Public Shared Function Decode(encoded As String, seed As Integer) As String
        Return StringDecoder.Decode(encoded, seed)
    End Function

    Public Shared Function a(encoded As String, seed As Integer) As String
        Return StringDecoder.Decode(encoded, seed)
    End Function

    Public Shared Function GetString(encoded As String, seed As Integer) As String
        Return StringDecoder.Decode(encoded, seed)
    End Function
End Class
