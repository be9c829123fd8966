' Holds one sale intent as plain auto-properties with no logic: identifiers, a token, dates and
' times kept as strings, amounts stored as Double beside separate formatted strings, and nested
' payment, terminal, status, seller and external payment objects.
Imports Talledex.UAU.Vendas.DTOs.Cartao

Namespace DTOs.Cartao
    Public Class IntencaoVenda
        Public Property Id As Integer
        Public Property Referencia As String
        Public Property Token As String
        Public Property Data As String
        Public Property Hora As String
        Public Property DataAtualizacao As String
        ''' <summary>
        ''' Nothing keeps a Double amount and its Format string in step; each is set on its own.
        ''' </summary>
        Public Property ValorOriginal As Double
        Public Property ValorOriginalFormat As String
        Public Property ValorAcrescimo As Double
        Public Property ValorAcrescimoFormat As String
        Public Property ValorDesconto As Double
        Public Property ValorDescontoFormat As String
        Public Property ValorFinal As Double
        Public Property ValorFinalFormat As String
        Public Property Quantidade As Integer
        Public Property UrlPagamento As Object
        Public Property Latitude As String
        Public Property Longitude As String
        Public Property QuantidadeParcelas As Integer
        Public Property FormaPagamento As FormaPagamento
        Public Property Terminal As Terminal
        Public Property IntencaoVendaStatus As IntencaoVendaStatus
        Public Property Cliente As Object
        Public Property Pedido As Object
        Public Property Vendedor As Vendedor
        ''' <summary>
        ''' Defaults to Nothing until assigned, so check it before iterating.
        ''' </summary>
        Public Property PagamentosExternos() As Cartao.PagamentosExternos()
        Public Property Operador As Object
    End Class
End Namespace
