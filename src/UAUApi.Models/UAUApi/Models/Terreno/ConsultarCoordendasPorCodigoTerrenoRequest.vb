' Carries the terreno code, as text, for a coordinates lookup.
Namespace UAUApi.Models.Terreno
Public Class ConsultarCoordendasPorCodigoTerrenoRequest
    Public Property codigo_terreno As String
End Class
End Namespace
