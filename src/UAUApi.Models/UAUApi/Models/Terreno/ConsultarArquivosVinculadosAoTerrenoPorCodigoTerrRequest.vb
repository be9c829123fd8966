' Carries a terreno code, as text, as the key for listing its linked files.
Namespace UAUApi.Models.Terreno
Public Class ConsultarArquivosVinculadosAoTerrenoPorCodigoTerrRequest
    Public Property codigo_terreno As String
End Class
End Namespace
