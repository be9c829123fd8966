' Wraps a single envelope identifier, held as a string, not a number.
Namespace UAUApi.Models.DocumentosDigitais
    Public Class CodigoExternoEnvelopeRequest
        Public Property EnvelopeId As String
    End Class
End Namespace
