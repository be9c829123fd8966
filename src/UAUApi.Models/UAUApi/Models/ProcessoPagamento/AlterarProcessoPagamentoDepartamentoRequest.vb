' Carries four settable values, with numbers as Integer and the obra and departamento codes as
' String, and has no logic.
Namespace UAUApi.Models.ProcessoPagamento
    Public Class AlterarProcessoPagamentoDepartamentoRequest
        Public Property codigo_empresa As Integer
        Public Property codigo_obra As String
        Public Property numero_processo As Integer
        Public Property codigo_departamento As String
    End Class
End Namespace
