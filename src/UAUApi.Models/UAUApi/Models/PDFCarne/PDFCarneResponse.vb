' Returns the carnê as a single string property, carne.
Namespace UAUApi.Models.PDFCarne

    Public Class PDFCarneResponse

        Public Property carne As String

    End Class
End Namespace
