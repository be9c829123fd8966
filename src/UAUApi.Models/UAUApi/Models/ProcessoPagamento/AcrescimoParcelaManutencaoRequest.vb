' Data holder pairing an added Double amount with the installment sequence it applies to;
' ManutencaoParcelasProcessoRequest carries it as list items.
Imports FluentValidation

Namespace UAUApi.Models.ProcessoPagamento
    Public Class AcrescimoParcelaManutencaoRequest

        Public Property valorAcrescimo As Double
        Public Property sequenciaParcela As Integer

    End Class
End Namespace
