' Company as Short, site as text and process number as Integer, for the central warehouse check.
Namespace UAUApi.Models.AcompanhamentoEntrega

    Public Class VerificarProcessoAlmoxarifadoCentralRequest
        Public Property empresa() As Short
        Public Property obra() As String
        Public Property numero_processo As Integer
    End Class

End Namespace
