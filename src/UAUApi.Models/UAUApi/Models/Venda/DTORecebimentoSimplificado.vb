' Describes a simplified receipt request. It holds company, bank account, accounting history, user
' and dates, plus amounts for interest, net value, discount and surcharge, and flags for early
' payment and residue. Under these sits a list of installments keyed by NumParc, NumParcGer,
' contract, Obra and TipoParc, and each installment can carry its own discount.
Namespace UAUApi.Models.Venda
    Public Class DTORecebimentoSimplificado

        Public Property Empresa As Integer
        Public Property Banco As String
        Public Property Conta As String
        Public Property HistContabil As String
        Public Property UsuarioLogado As String
        Public Property TipoRecebimento As TipoRecebimento
        Public Property DataRecebimento As Date
        Public Property ValorJurosPreDatado As Double
        Public Property DataParcelaPreDatada As Date
        Public Property ValorLiquidoRecebido As Double
        Public Property ValorDesconto As Double
        Public Property ValorAcrescimo As Double
        Public Property DataCalculo As Date
        Public Property Antecipacao As Boolean
        Public Property NovaDataVenc As Date
        Public Property ReceberResiduo As Boolean
        Public Property OrigemRecebimento As OrigemRecebimento


        ''' <summary>
        ''' Starts as an empty list, so installments can be added without creating the list first.
        ''' </summary>
        Public Property Parcelas As New List(Of DTORecebimentoParcelaSimplificada)

    End Class

    Public Class DTORecebimentoParcelaSimplificada
        Public Property NumParc As Integer
        Public Property NumParcGer As Integer
        Public Property NumeroContrato As Integer
        Public Property Obra As String
        Public Property TipoParc As String
        ''' <summary>
        ''' Discount for this installment alone, kept apart from the header's ValorDesconto.
        ''' </summary>
        Public Property ValorDesconto As Double

    End Class
End Namespace
