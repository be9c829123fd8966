' Holds only the company and construction site codes that scope a planning query.
Namespace UAUApi.Models.Planejamento
Public Class ConsultarServicosInsumosPlanejamentoWebRequest
    Public Property empresa As Integer
    Public Property obra As String

End Class
End Namespace
