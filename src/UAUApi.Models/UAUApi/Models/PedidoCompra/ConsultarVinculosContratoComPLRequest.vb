' Holds the same contract and link fields as ConsultarItensContratoVinculoPLRequest, without
' codigo_obra and item_contrato, and has no logic.
Imports FluentValidation
Imports FluentValidation.Attributes

Namespace UAUApi.Models.PedidoCompra
Public Class ConsultarVinculosContratoComPLRequest
    Public Property codigo_empresa As Short
    Public Property cod_contrato As Integer
    Public Property codprodp_l As Integer
    Public Property codcontratop_l As Integer
    Public Property coditemp_l As String
    Public Property codcompp_l As String
    Public Property codinsumop_l As String
End Class
End Namespace
