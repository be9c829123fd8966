' Plain query request shapes with no validation attributes, so every field is optional and
' defaults to 0 or Nothing. The material variants locate an item by company, obra, item code, item
' number and order. The service variants use the same keys without the item number. The
' pending-items count request filters by user, department, cargo, a list of company/obra pairs,
' order type and number, and a day count.
Namespace UAUApi.Models.PedidoCompra
    Public Class ConsultarDetalhesItemPedidoMaterialAppRequest
        Public Property codigo_empresa As Integer
        Public Property codigo_obra As String
        Public Property cod_item As String
        Public Property numitem_ped As Integer
        Public Property cod_pedido As Integer
    End Class
    Public Class ConsultarDetalhesItemPedidoServicoAppRequest
        Public Property codigo_empresa As Integer
        Public Property codigo_obra As String
        Public Property cod_item As String
        Public Property cod_pedido As Integer
    End Class

    Public Class ContarItensPedidosPendentesAgrupadoPorEmpresaObraAppRequest
        Public Property usuario As String
        Public Property departamento As String
        Public Property cargo As String
        ''' <summary>
        ''' The initializer gives a new empty list, so this is not Nothing unless a caller assigns
        ''' Nothing explicitly.
        ''' </summary>
        Public Property empresa_obra As New List(Of ProcessoPagamento.EmpresaObra)

        Public Property TipoPedido As Integer

        ''' <summary>
        ''' This is Long, while the order numbers in the other requests are Integer.
        ''' </summary>
        Public Property NumeroPedido As Long
        Public Property tipoConsultaAprovacao As String
        Public Property numero_dias As Integer
    End Class

    Public Class ConsultarAprovacaoPedidoMaterialAppRequest

        Public Property codigo_empresa As Integer
        Public Property codigo_obra As String
        Public Property cod_item As String
        Public Property numitem_ped As Integer
        Public Property cod_pedido As Integer

    End Class

    Public Class ConsultarAprovacaoPedidoServicoAppRequest

        Public Property codigo_empresa As Integer
        Public Property codigo_obra As String
        Public Property cod_item As String
        Public Property cod_pedido As Integer

    End Class

    ''' <summary>
    ''' This uses _ped-suffixed names for the same kind of keys the other material requests name
    ''' differently.
    ''' </summary>
    Public Class ConsultarSIsItemPedidoAppRequest
        Public Property empresa_ped As Integer
        Public Property obra_ped As String
        Public Property insumo_ped As String
        Public Property item_ped As Integer
        Public Property cod_pedido As Integer
    End Class

End Namespace
