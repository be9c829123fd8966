Namespace UAUApi.Models.DocumentosDigitais
    ''' <summary>
    ''' Assigning Nothing to an Integer gives 0, the same as no initializer.
    ''' </summary>
    Public Class NumeroEnvelopeRequest
        ''' <summary>
        ''' Número do envelope sendo enviado para consulta
        ''' </summary>
        Public Property NumeroDoEnvelope As Integer = Nothing
    End Class
End Namespace
