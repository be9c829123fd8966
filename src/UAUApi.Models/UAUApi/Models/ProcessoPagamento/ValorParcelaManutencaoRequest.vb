' Holds one value for a new installment; carries no sequence number, so items are matched only by
' list position.
Imports FluentValidation.Attributes

Namespace UAUApi.Models.ProcessoPagamento

    <Validator(GetType(ValorParcelaManutencaoRequestValidation))>
    Public Class ValorParcelaManutencaoRequest
        Public Property valorParcela As Double
    End Class
End Namespace
