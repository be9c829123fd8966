' Holds only codigo_empresa, codigo_obra and mesincidenciap_l, the leading fields of
' ConsultarInsumosPlanejamentoRequest.
Imports FluentValidation
Imports FluentValidation.Attributes

Namespace UAUApi.Models.PedidoCompra
Public Class ValidarFiltroConsultaInsumosPlanejamentoRequest
    Public Property codigo_empresa As Short
    Public Property codigo_obra As String
    Public Property mesincidenciap_l As String
End Class
End Namespace
