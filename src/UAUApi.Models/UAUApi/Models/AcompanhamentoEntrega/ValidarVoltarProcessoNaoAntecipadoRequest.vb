' Company and site as text, with a 16-bit process number for validating a return to non-advance.
Namespace UAUApi.Models.AcompanhamentoEntrega

    Public Class ValidarVoltarProcessoNaoAntecipadoRequest
        Public Property empresa() As String
        Public Property obra() As String
        Public Property num_processo() As Int16
    End Class

End Namespace
