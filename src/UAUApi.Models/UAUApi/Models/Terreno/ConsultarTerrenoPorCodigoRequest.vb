' Request payload holding a single codigo_terreno string; an unset value stays Nothing.
Namespace UAUApi.Models.Terreno
Public Class ConsultarTerrenoPorCodigoRequest
    Public Property codigo_terreno As String
End Class
End Namespace
