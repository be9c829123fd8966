' Query model with no logic, combining company, works and month filters with a search text, two
' option flags and a contract item pair.
Imports FluentValidation
Imports FluentValidation.Attributes

Namespace UAUApi.Models.PedidoCompra
Public Class ConsultarInsumosPlanejamentoRequest
    Public Property codigo_empresa As Short
    Public Property codigo_obra As String
    Public Property mesincidenciap_l As String
    Public Property filtrobusca_insumo As String
    ''' <summary>
    ''' When omitted from the request, these Boolean options stay at their default of False.
    ''' </summary>
    Public Property consultainsumo_agrupado As Boolean
    Public Property tipo_g1_g2 As Byte
    Public Property comqtde_estoque As Boolean
    Public Property contrato As Integer
    Public Property item_contrato As Integer
End Class
End Namespace
