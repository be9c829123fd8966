' Request payload holding one codigo_terreno string and no behaviour of its own.
Namespace UAUApi.Models.Terreno
Public Class ExisteTerrenoComEsteCodigoRequest
    Public Property codigo_terreno As String
End Class
End Namespace
