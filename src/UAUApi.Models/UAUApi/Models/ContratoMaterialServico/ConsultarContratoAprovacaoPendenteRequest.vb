' Holds the filters for one pending contract approval: user, empresa, obra and contrato keys, plus
' department and role.
Namespace UAUApi.Models.ContratoMaterialServico
Public Class ConsultarContratoAprovacaoPendenteRequest
    Public Property usuario As String
    Public Property empresa As Integer
    Public Property obra As String
    Public Property contrato As Integer
    Public Property departamento As String
    Public Property cargo As String
End Class
End Namespace
