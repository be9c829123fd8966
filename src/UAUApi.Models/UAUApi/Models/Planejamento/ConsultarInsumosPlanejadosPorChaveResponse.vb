' Pairs an input code with its description, both as unparsed strings.
Namespace UAUApi.Models.Planejamento
Public Class ConsultarInsumosPlanejadosPorChaveResponse
    Public Property CodInsumo As String
    Public Property DescInsumo As String
End Class
End Namespace
