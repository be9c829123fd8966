' Holds the company, site and purchase order as text, along with new observations, delivery
' conditions and payment conditions for that order.
Namespace UAUApi.Models.AcompanhamentoEntrega

    Public Class AlterarObsOrdemCompraRequest
        Public Property empresa() As String
        Public Property obra() As String
        Public Property ordem_compra() As String
        Public Property observacoes() As String
        Public Property condicoes_entrega() As String
        Public Property condicoes_pagamento() As String
    End Class

End Namespace
