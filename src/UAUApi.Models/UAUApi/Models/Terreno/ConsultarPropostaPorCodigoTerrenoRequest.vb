' Request payload holding one codigo_terreno string, with no validation logic of its own.
Namespace UAUApi.Models.Terreno
Public Class ConsultarPropostaPorCodigoTerrenoRequest
    Public Property codigo_terreno As String
End Class
End Namespace
