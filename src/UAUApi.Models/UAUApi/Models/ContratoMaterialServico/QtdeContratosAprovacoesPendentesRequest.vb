' Carries the user, department and role whose pending contract approvals are counted.
Namespace UAUApi.Models.ContratoMaterialServico
Public Class QtdeContratosAprovacoesPendentesRequest

    Public Property usuario As String
    Public Property departamento As String
    Public Property cargo As String

End Class
End Namespace
