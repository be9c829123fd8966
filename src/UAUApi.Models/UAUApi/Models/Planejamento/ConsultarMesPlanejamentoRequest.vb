' Holds CodEmpresa and CodObra as plain strings, with no validation here.
Namespace UAUApi.Models.Planejamento
Public Class ConsultarMesPlanejamentoRequest
    Public Property CodEmpresa As String
    Public Property CodObra As String
End Class
End Namespace
