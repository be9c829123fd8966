' Data containers for stock requisition items, with no logic of their own. Each item holds its
' requisition and item numbers, company and work codes, quantities and unit price. It also carries
' one nested SaidaItemEstoqueReq and a list of VinculoEstoqueReq entries, which other code fills
' and reads.
Namespace UAUApi.Models.RequisicaoEstoque
Public Class ItemRequisicaoEstoqueReq
    Public Property NumeroRequisicao As Integer
    Public Property NumeroItem As Integer
    Public Property CodigoEmpresa As Integer
    Public Property CodigoObra As String
    Public Property Insumo As String
    Public Property Unidade As String
    Public Property Saldo As Double
    Public Property Quantidade As Double
    Public Property PrecoUnitario As Double
    ''' <summary>
    ''' CasaDecimal is only stored here; nothing in these classes rounds Saldo, Quantidade or
    ''' PrecoUnitario by it.
    ''' </summary>
    Public Property CasaDecimal As Integer
    Public Property DescricaoInsumo As String
    ''' <summary>
    ''' Neither InfoSaida nor InsumosPL is initialised, so both are Nothing until assigned and
    ''' readers must check before use.
    ''' </summary>
    Public Property InfoSaida As SaidaItemEstoqueReq
    Public Property InsumosPL As List(Of VinculoEstoqueReq)
End Class

Public Class VinculoEstoqueReq
    Public Property CodigoVinculo As Integer
    Public Property CodigoItem As Integer
    Public Property CodigoRequisicao As Integer
    Public Property Empresa As Integer
    Public Property Obra As String
    Public Property CasaDecimal As Integer
    Public Property Item As String
    Public Property Produto As Integer
    Public Property Contrato As Integer
    Public Property Servico As String
    Public Property DescricaoServico As String
    Public Property Insumo As String
    ''' <summary>
    ''' MesReferencia is a value-type Date, so an unset value is the type's default rather than
    ''' Nothing.
    ''' </summary>
    Public Property MesReferencia As Date
    Public Property Quantidade As Double
    Public Property Preco As Double
    Public Property Descricao As String
    Public Property Unidade As String
    Public Property CategoriaInsumo As String
    Public Property DescricaoInsumo As String
    Public Property NumeroItemContrato As Integer
    Public Property DescricaoProduto As String
    Public Property Tipo As Integer
    Public Property Total As Double
    Public Property percent As Double
    Public Property CodigoInsumoVinculado As String
    Public Property DescricaoCategoria As String
    Public Property Saldo As Double
End Class


Public Class SaidaItemEstoqueReq
    Public Property Observacao As String
    Public Property Quantidade As Double
End Class
End Namespace
