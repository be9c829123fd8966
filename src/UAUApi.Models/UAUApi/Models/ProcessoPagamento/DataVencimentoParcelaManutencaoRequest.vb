' Data holder pairing a due date with an installment sequence number;
' ManutencaoParcelasProcessoRequest carries it as list items.
Imports FluentValidation

Namespace UAUApi.Models.ProcessoPagamento
    Public Class DataVencimentoParcelaManutencaoRequest

        Public Property dataVencimento As Date
        Public Property sequenciaParcela As Integer

    End Class
End Namespace
