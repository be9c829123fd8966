' Plain property bag of user, department, role, empresasObras and query-type strings plus an
' integer numero_dias that reads 0 when unset.
Namespace UAUApi.Models.Planejamento
Public Class ConsultarAprovacaoPlPendentePorUsuarioRequest


    Public Property usuario As String

    Public Property departamento As String

    Public Property cargo As String

    Public Property empresasObras As String

    Public Property tipoConsultaAprovacao As String

    Public Property numero_dias As Integer

End Class
End Namespace
