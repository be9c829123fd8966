''' <summary>
''' Models an outgoing order as one DadosPedido header plus a list of DadosItensPedido lines, and
''' ArquivoEnvio only pairs the two. The data classes are plain settable properties with no
''' validation or calculation. The constructor creates both parts up front, so a caller can fill the
''' header and add items at once. Nothing here derives totals, taxes or dates from other fields, so
''' whoever builds the object must supply every value and keep them consistent.
''' </summary>
Public Class ArquivoEnvio

    Public Property Header As DadosPedido
    Public Property Items As List(Of DadosItensPedido)

    ''' <summary>
    ''' Creating the header and an empty list here lets callers set Header properties and call
    ''' Items.Add on a new object without assigning either first.
    ''' </summary>
    Public Sub New()
        Me.Header = New DadosPedido()
        Me.Items = New List(Of DadosItensPedido)()
    End Sub

End Class

Public Class DadosPedido

    Public Property TipoPedido As String
    Public Property CNPJCliente As String
    Public Property RazaoSocialCliente As String
    Public Property CNPJEntrega As String
    Public Property CNPJFornecedor As String
    Public Property RazaoSocialFornecedor As String
    Public Property RazaoSocialEntrega As String
    Public Property InscricaoEstadualEntrega As String
    Public Property EnderecoEntrega As String
    Public Property BairroEntrega As String
    Public Property CidadeEntrega As String
    Public Property UFEntrega As String
    Public Property CEPEntrega As String
    Public Property NumeroEntrega As String
    Public Property ComplementoEntrega As String
    Public Property NumeroPedido As String
    ''' <summary>
    ''' Date properties left unset hold the Date default value, the first day of year 1, rather than
    ''' Nothing.
    ''' </summary>
    Public Property DataEmissao As Date
    Public Property DataEntrega As Date
    Public Property CondicaoPagto As String
    Public Property TipoFrete As String
    ''' <summary>
    ''' Stored as given and not summed from the Items list.
    ''' </summary>
    Public Property ValorTotalPedido As Double

    Public Property Observacao As String
    Public Property PedProgramado As String


    'Campos Faturamento
    Public Property EnderecoFaturamento As String
    Public Property BairroFaturamento As String
    Public Property CidadeFaturamento As String
    Public Property UFFaturamento As String
    Public Property CEPFaturamento As String
    Public Property NumeroFaturamento As String
    Public Property ComplementoFaturamento As String
    Public Property EmailFaturamento As String
    Public Property InscrMunicipalFaturamento As String
    Public Property InscrEstadualFaturamento As String
    Public Property FoneFaturamento As String
    Public Property ContatoFaturamento As String

    Public Property CondicoesPagamento As String
    Public Property CondicoesEntrega As String

    'Campos Pagamento
    Public Property EnderecoPagamento As String
    Public Property BairroPagamento As String
    Public Property CidadePagamento As String
    Public Property UFPagamento As String
    Public Property CEPPagamento As String
    Public Property NumeroPagamento As String
    Public Property ComplementoPagamento As String

    Public Property DescontoGeral As Double

    Public Property ObservacaoEmpresa As String
    Public Property ObservacaoFornecedor As String

    ''' <summary>
    ''' Integer fields left unset read as 0, so a 0 here cannot be told apart from a value never
    ''' assigned.
    ''' </summary>
    Public Property Cotacao As Integer
    Public Property NumeroContrato As Integer

End Class

Public Class DadosItensPedido
    Public Property Sequencial As Integer
    Public Property CodProdutoCliente As String
    Public Property CodProdutoFornecedor As String
    Public Property CodigoBarras As String
    Public Property DescricaoProduto As String
    Public Property Quantidade As Double
    Public Property UnidadeMedida As String
    Public Property PrecoUnitario As Double
    ''' <summary>
    ''' Not computed here: for Quantidade 3 and PrecoUnitario 2.5 the caller must set 7.5 itself.
    ''' </summary>
    Public Property ValorTotalItem As Double
    Public Property DataEntregaItem As Date
    Public Property Marca As String
    ''' <summary>
    ''' Each percentage and its matching amount are separate values, and nothing keeps ValorIPI in
    ''' step with PercentualIPI.
    ''' </summary>
    Public Property PercentualIPI As Double
    Public Property PercentualICMS As Double
    Public Property ValorIPI As Double
    Public Property ValorICMS As Double


End Class
