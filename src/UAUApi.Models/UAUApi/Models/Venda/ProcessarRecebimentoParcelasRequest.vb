' Pairs a DTORecebimentoSimplificado in recebimento with a DTOFormaPagamento in formaPagamento,
' both tagged with the DataAnnotations Required attribute.
Imports System.ComponentModel.DataAnnotations 
Imports UAU.ContratosVendas.AppServices.Models
Imports AMTPagamento.Classes.ClasseFormaPagamento.PagamentoFinalizacaoData

Namespace UAUApi.Models.Venda
Public Class ProcessarRecebimentoParcelasRequest
    <Required>  Public Property recebimento As DTORecebimentoSimplificado
    <Required>  Public Property formaPagamento As DTOFormaPagamento    
End Class
End Namespace
