' Two request shapes for approving a purchase-order item: a material one, keyed by company, obra,
' insumo, item number and order number, and a service one keyed by servico and order number. Each
' class is tied through the Validator attribute to its own FluentValidation validator. The
' Required attributes mark the identifying keys.
Imports FluentValidation.Attributes
Imports System.ComponentModel.DataAnnotations

Namespace UAUApi.Models.PedidoCompra
    <Validator(GetType(AprovarPedidoCompraMaterialAppRequestValidation))>
    Public Class AprovarPedidoCompraMaterialAppRequest
        ''' <summary>
        ''' Integer is a value type, so Required cannot catch an omitted value here; it arrives as 0
        ''' and passes.
        ''' </summary>
        <Required>
        Public Property codigo_empresa As Integer
        <Required>
        Public Property codigo_obra As String
        <Required>
        Public Property insumo As String
        <Required>
        Public Property item_ped As Integer
        <Required>
        Public Property num_pedido As Integer
        ''' <summary>
        ''' The properties from here down carry no attributes and may be left unset.
        ''' </summary>
        Public Property mensagem_retorno As String
        Public Property departamento As String
        Public Property cargo As String
        Public Property cod_justificativa As Integer
        Public Property obs_justificativa As String
    End Class

    ''' <summary>
    ''' Unlike the material variant, this shape has no item number, so only order number and servico
    ''' identify what is approved.
    ''' </summary>
    <Validator(GetType(AprovarPedidoCompraServicoAppRequestValidation))>
    Public Class AprovarPedidoCompraServicoAppRequest
        <Required>
        Public Property codigo_empresa As Integer
        <Required>
        Public Property codigo_obra As String
        <Required>
        Public Property servico As String
        <Required>
        Public Property num_pedido As Integer
        Public Property mensagem_retorno As String
        Public Property departamento As String
        Public Property cargo As String
        Public Property cod_justificativa As Integer
        Public Property obs_justificativa As String
    End Class
End Namespace
