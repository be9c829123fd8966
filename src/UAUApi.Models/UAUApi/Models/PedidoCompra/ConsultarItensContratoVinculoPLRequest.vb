' Query model with no logic, identifying a contract and one of its items, along with the
' codprodp_l, codcontratop_l, coditemp_l, codcompp_l and codinsumop_l link values.
Imports FluentValidation
Imports FluentValidation.Attributes

Namespace UAUApi.Models.PedidoCompra
Public Class ConsultarItensContratoVinculoPLRequest
    Public Property codigo_empresa As Short
    Public Property codigo_obra As String
    Public Property cod_contrato As Integer
    Public Property codprodp_l As Integer
    Public Property codcontratop_l As Integer
    Public Property coditemp_l As String
    Public Property codcompp_l As String
    Public Property codinsumop_l As String
    ''' <summary>
    ''' An unset integer stays 0.
    ''' </summary>
    Public Property item_contrato As Integer
End Class
End Namespace
