' Single MesAno value, returned as text rather than as a Date.
Namespace UAUApi.Models.Planejamento
Public Class ConsultarMesPlanejamentoResponse
    Public Property MesAno As String
End Class
End Namespace
