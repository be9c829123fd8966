''' <summary>
''' Describes one product item of a proposal: company, product, personalization, price, quantity,
''' contract and commission values, plus the unit location and sale value. Neither constructor fills
''' the unit fields.
''' </summary>
Public Class ItensPropostaDTO

    Public Sub New()

    End Sub

    ''' <summary>
    ''' Assigns only the nine product and commission values. numcli, numFilial, numlot, numQuadra
    ''' and valVendaItem keep their defaults (zero or Nothing) and must be set afterwards.
    ''' </summary>
    Public Sub New(CodigoEmpresa As Short,
                   CodigoProduto As Integer,
                   NumeroPersonalizacao As Integer,
                   PrecoProduto As Double,
                   QuantidadeProduto As Double,
                   Contrato As Integer,
                   ItemProduto As String,
                   ValorComissaoDireta As Double,
                   PercentualComissao As Double)

        Me.CodigoEmpresa = CodigoEmpresa
        Me.CodigoProduto = CodigoProduto
        Me.NumeroPersonalizacao = NumeroPersonalizacao
        Me.PrecoProduto = PrecoProduto
        Me.QuantidadeProduto = QuantidadeProduto
        Me.Contrato = Contrato
        Me.ItemProduto = ItemProduto
        Me.ValorComissaoDireta = ValorComissaoDireta
        Me.PercentualComissao = PercentualComissao
    End Sub


    Property CodigoEmpresa As Short
    Property CodigoProduto As Integer
    Property NumeroPersonalizacao As Integer
    Property PrecoProduto As Double
    Property QuantidadeProduto As Double
    Property Contrato As Integer
    Property ItemProduto As String
    Property ValorComissaoDireta As Double
    Property PercentualComissao As Double
    ''' <summary>
    ''' The unit by client, branch, lot and block, with its sale value.
    ''' </summary>
    Property numcli As Integer
    ''' <summary>
    ''' Like numcli, this and the following unit fields are filled only by property assignment,
    ''' because no constructor takes them.
    ''' </summary>
    Property numFilial As Integer
    Property numlot As String
    Property numQuadra As String
    Property valVendaItem As Double
End Class
