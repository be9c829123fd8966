' Holds a set of integer and string identifiers for one order item, with no logic or validation.
Namespace IntegracaoMobileAPI.PedidoCompra.DTOs
<System.Runtime.InteropServices.ComVisible(False)>
Public Class ItemPedidoSIDTO
    Public Property Empresa As Integer
    Public Property Obra As String
    Public Property Contrato As Integer
    Public Property Produto As Integer
    Public Property Pedido As Integer
    Public Property Insumo As String
    Public Property Servico As String
    Public Property InsumoVinculado As String
    ''' <summary>
    ''' Item is a String while ItemPedido and ItemContrato are Integers.
    ''' </summary>
    Public Property Item As String
    Public Property MesPL As String
    Public Property ItemPedido As Integer
    Public Property ItemContrato As Integer

End Class
End Namespace
