' Request shapes for generating purchase orders. GerarPedidoDeCompraListRequest batches generic
' requests, each carrying a TipoPedido code, header data, three item lists and a contract number.
' The per-type requests pair the same header with a single typed item list. Material,
' regularization, complement, advance, emergency and asset all use DadosItemPedidoCompra, while
' contract-material uses DadosItemPedidoCompraContratoMaterial. Only the advance request adds a
' contract number and a FluentValidation validator.
Imports System.ComponentModel.DataAnnotations
Imports FluentValidation.Attributes

Namespace UAUApi.Models.PedidoCompra
    Public Class GerarPedidoDeCompraListRequest
        Public Property Lista As List(Of GerarPedidoDeCompraRequest)
    End Class
    ''' <summary>
    ''' All three item lists sit side by side with no attributes, so any of them may arrive as
    ''' Nothing.
    ''' </summary>
    Public Class GerarPedidoDeCompraRequest
        Public Property TipoPedido As Integer
        Public Property dadosPedido As DadosPedidoCompra

        Public Property listaDadosItemPedidoGeral As List(Of DadosItemPedidoCompra)
        Public Property listaDadosItemPedidoContratoMaterial As List(Of DadosItemPedidoCompraContratoMaterial)

        Public Property listaDadosItemPedidoServico As List(Of DadosItemPedidoCompraServico)

        ''' <summary>
        ''' Left unset, this defaults to 0 because Integer is a value type.
        ''' </summary>
        Public Property numeroContrato As Integer

    End Class

    Public Class GerarPedidoDeCompraDoTipoMaterialRequest
        <Required>
        Public Property dadosPedido As DadosPedidoCompra
        <Required>
        Public Property listaDadosItemPedido As List(Of DadosItemPedidoCompra)
    End Class

    Public Class GerarPedidoDeCompraDoTipoRegularizacaoRequest
        <Required>
        Public Property dadosPedido As DadosPedidoCompra
        <Required>
        Public Property listaDadosItemPedido As List(Of DadosItemPedidoCompra)
    End Class

    Public Class GerarPedidoDeCompraDoTipoComplementoRequest
        <Required>
        Public Property dadosPedido As DadosPedidoCompra
        <Required>
        Public Property listaDadosItemPedido As List(Of DadosItemPedidoCompra)
    End Class

    ''' <summary>
    ''' This is the only request in this set linked to a FluentValidation validator.
    ''' </summary>
    <Validator(GetType(GerarPedidoDeCompraDoTipoAdiantamentoRequestValidation))>
    Public Class GerarPedidoDeCompraDoTipoAdiantamentoRequest
        <Required>
        Public Property dadosPedido As DadosPedidoCompra
        <Required>
        Public Property listaDadosItemPedido As List(Of DadosItemPedidoCompra)
        ''' <summary>
        ''' Required on an Integer cannot reject an omitted contract number; an omitted value binds
        ''' as 0 and passes.
        ''' </summary>
        <Required>
        Public Property numeroContrato As Integer
    End Class

    Public Class GerarPedidoDeCompraDoTipoEmergencialRequest
        <Required>
        Public Property dadosPedido As DadosPedidoCompra
        <Required>
        Public Property listaDadosItemPedido As List(Of DadosItemPedidoCompra)
    End Class

    Public Class GerarPedidoDeCompraDoTipoPatrimonioRequest
        <Required>
        Public Property dadosPedido As DadosPedidoCompra
        <Required>
        Public Property listaDadosItemPedido As List(Of DadosItemPedidoCompra)
    End Class

    ''' <summary>
    ''' Same shape as the other typed requests, but its item list uses the contract-material item
    ''' type.
    ''' </summary>
    Public Class GerarPedidoDeCompraDoTipoContratoMaterialRequest
        <Required>
        Public Property dadosPedido As DadosPedidoCompra
        <Required>
        Public Property listaDadosItemPedido As List(Of DadosItemPedidoCompraContratoMaterial)
    End Class

End Namespace
