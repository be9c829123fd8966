' Identifies a terreno proposal by terreno code and proposal number, both held as strings.
Namespace UAUApi.Models.Terreno
Public Class ConsultarInfoPropostaTerrenoPorChaveRequest
    Public Property codigo_terreno As String
    Public Property numero_proposta As String
End Class
End Namespace
