' Filters pending contract approvals by user, department and role, narrowed by contract number,
' status type, a day count and an empresasObras string.
Namespace UAUApi.Models.ContratoMaterialServico
Public Class ConsultarContratosAprovacoesPendentesRequest
    Public Property usuario As String
    Public Property departamento As String
    Public Property cargo As String
    Public Property numero_contrato As Integer
    Public Property tipoStatusContrato As String
    Public Property numero_dias As Integer
    Public Property empresasObras As String
End Class
End Namespace
