' Request models that an API binds from JSON to generate service-type purchase orders. Each
' request pairs one DadosPedidoCompra header with a list of item records. The plain, Emergencial,
' Regularizacao and Complemento variants carry DadosItemPedidoCompraServico items, while the
' Adiantamento and Contrato variants take their own item types. Checks come from two places:
' DataAnnotations Required on properties, and FluentValidation validator classes bound through the
' Validator attribute.
Imports FluentValidation
Imports FluentValidation.Attributes
Imports System.ComponentModel.DataAnnotations
Imports Newtonsoft.Json

Namespace UAUApi.Models.PedidoCompra
    Public Class GerarPedidoDeCompraDoTipoServicoRequest
        <Required> Public Property dadosPedido As DadosPedidoCompra
        <Required> Public Property listaDadosItemPedido As List(Of DadosItemPedidoCompraServico)
    End Class

    ''' <summary>
    ''' Among the six request classes here, only this one has a class-level FluentValidation
    ''' validator; the others carry only Required attributes at their own level.
    ''' </summary>
    <Validator(GetType(GerarPedidoDeCompraDoTipoServicoAdiantamentoRequestValidation))>
    Public Class GerarPedidoDeCompraDoTipoServicoAdiantamentoRequest
        <Required> Public Property dadosPedido As DadosPedidoCompra
        <Required> Public Property listaDadosItemPedido As List(Of DadosItemPedidoCompraServicoAdiantamento)
        ''' <summary>
        ''' numeroContrato is an Integer, so a body that omits it binds 0, and Required does not
        ''' reject it because a value type is never null.
        ''' </summary>
        <Required> Public Property numeroContrato As Integer
    End Class

    Public Class GerarPedidoDeCompraDoTipoServicoEmergencialRequest
        <Required> Public Property dadosPedido As DadosPedidoCompra
        <Required> Public Property listaDadosItemPedido As List(Of DadosItemPedidoCompraServico)
    End Class

    Public Class GerarPedidoDeCompraDoTipoServicoRegularizacaoRequest
        <Required> Public Property dadosPedido As DadosPedidoCompra
        <Required> Public Property listaDadosItemPedido As List(Of DadosItemPedidoCompraServico)
    End Class

    Public Class GerarPedidoDeCompraDoTipoServicoComplementoRequest
        <Required> Public Property dadosPedido As DadosPedidoCompra
        <Required> Public Property listaDadosItemPedido As List(Of DadosItemPedidoCompraServico)
    End Class

    Public Class GerarPedidoDeCompraDoTipoServicoContratoRequest
        <Required> Public Property dadosPedido As DadosPedidoCompra
        <Required> Public Property listaDadosItemPedido As List(Of DadosItemPedidoCompraServicoContrato)
    End Class

    <Validator(GetType(DadosPedidoCompraValidation))>
    Public Class DadosPedidoCompra
        ''' <summary>
        ''' As with the other value-type fields here, an omitted codigoEmpresa binds as 0 rather
        ''' than failing Required; Short also limits it to -32768..32767.
        ''' </summary>
        <Required> Public Property codigoEmpresa As Short
        <Required> Public Property codigoObra As String
        ''' <summary>
        ''' This flag is not Required, so an omitted value binds as False.
        ''' </summary>
        Public Property considerarVinculoSemSaldoMes As Boolean
        <Required> Public Property codigoObraFiscal As String
        <Required> Public Property usuario As String
        Public Property observacao As String
    End Class

    <Validator(GetType(DadosItemPedidoCompraValidation))>
    Public Class DadosItemPedidoCompra
        <Required> Public Property codigoInsumo As String
        <Required> Public Property CAP As String
        Public Property CategoriaMovimentacaoFinanceira As String
        <Required> Public Property unidade As String
        <Required> Public Property controleEstoque As Integer
        <Required> Public Property dataEntrega As Date
        <Required> Public Property quantidade As Double
        Public Property precoOrcado As Double
        Public Property observacao As String
        Public Property especificacao As String
        Public Property codDepreciacao As String
        <Required> Public Property listaVinculo As List(Of DadosVinculoItemPedidoCompra)
        ''' <summary>
        ''' JsonIgnore keeps categoria out of both request and response JSON, so only code can set
        ''' it, and Obsolete makes the compiler warn at each use.
        ''' </summary>
        <JsonIgnore, Obsolete()> Public Property categoria As String
        Public Property codJustificativa As Integer
        Public Property justificativa As String
        ''' <summary>
        ''' planejado is likewise never read from JSON; it starts False and changes only when code
        ''' sets it.
        ''' </summary>
        <JsonIgnore> Public Property planejado As Boolean = False
        Private newPropertyValue As String
    End Class

    <Validator(GetType(DadosItemPedidoCompraContratoMaterialValidation))>
    Partial Public Class DadosItemPedidoCompraContratoMaterial
        Public Property observacao As String
        Public Property especificacao As String
        Public Property categoria As String
        Public Property codJustificativa As Integer
        Public Property justificativa As String
    End Class

    <Validator(GetType(DadosItemPedidoCompraServicoValidation))>
    Public Class DadosItemPedidoCompraServico
        <Required> Public Property codigoServico As String
        <Required> Public Property quantidade As Double
        Public Property precoOrcado As Double
        <Required> Public Property unidade As String
        ''' <summary>
        ''' origemServico is a Byte, so a JSON value outside 0..255 cannot be converted to it during
        ''' binding.
        ''' </summary>
        <Required> Public Property origemServico As Byte
        Public Property numOrcamento As Integer
        Public Property itemOrcamento As String
        Public Property mesPl As String
        Public Property itemPl As String
        Public Property produtoPl As Integer
        Public Property contratoPl As Integer
        <Required> Public Property CAP As String
        Public Property CategoriaMovimentacaoFinanceira As String
        <Required> Public Property dataInicio As Date
        Public Property especificacao As String
        Public Property observacao As String
        ''' <summary>
        ''' Unlike listaVinculo in DadosItemPedidoCompra, this list is not Required, so it is
        ''' Nothing when the body omits it.
        ''' </summary>
        Public Property listaVinculo As List(Of DadosVinculoItemPedidoCompra)
        ''' <summary>
        ''' Unlike categoria in DadosItemPedidoCompra, this one has no JsonIgnore, so it is read
        ''' from and written to JSON.
        ''' </summary>
        Public Property categoria As String
    End Class
End Namespace
