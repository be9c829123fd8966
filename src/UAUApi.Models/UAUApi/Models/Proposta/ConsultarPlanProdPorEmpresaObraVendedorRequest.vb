' Holds empresa, obra, nome_pes and tipo_contrato, and unlike ConsultarPlanProdPersonRequest it
' types empresa as Int16.
Namespace UAUApi.Models.Proposta
Public Class ConsultarPlanProdPorEmpresaObraVendedorRequest
    Public Property empresa As Int16
    Public Property obra As String
    Public Property nome_pes As String
    Public Property tipo_contrato As Integer
End Class
End Namespace
