' Query model with no logic, holding company, works and month filter values plus the contract,
' product, component and item identifiers for one input.
Imports FluentValidation
Imports FluentValidation.Attributes

Namespace UAUApi.Models.PedidoCompra
Public Class ConsultarInsumosPlanejamentoPorInsumoRequest
    Public Property codigo_empresa As Short
    Public Property codigo_obra As String
    Public Property mesincidenciap_l As String
    Public Property insumo_pedido As String
    Public Property camposde_busca As String
    ''' <summary>
    ''' Declared as Byte, so it holds only 0 through 255.
    ''' </summary>
    Public Property tipo_g1_g2 As Byte
    Public Property contratop_l As Integer
    Public Property produto_pl As Integer
    Public Property compp_l As String
    Public Property itemp_l As String
End Class
End Namespace
