' Holds CodEmpresa, CodObra and Mes, all kept as strings with no parsing or validation.
Namespace UAUApi.Models.Planejamento
Public Class ConsultarInsumosPlanejadosPorChaveRequest
    Public Property CodEmpresa As String
    Public Property CodObra As String
    Public Property Mes As String
End Class
End Namespace
