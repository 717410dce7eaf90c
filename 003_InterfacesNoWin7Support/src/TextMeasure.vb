' Width of a text as drawn in a font, in pixels.
Public NotInheritable Class TextMeasure
    Private Sub New()
    End Sub

    Public Shared Function GetTextWidth(font As Font, text As String) As Integer
        Return TextRenderer.MeasureText(If(text, ""), font).Width
    End Function
End Class
