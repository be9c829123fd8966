' Keys a proposal lookup by terreno code and proposal number, both held as text.
Namespace UAUApi.Models.Terreno
Public Class ConsultarPropostaTerrenoPorChaveRequest
    Public Property codigo_terreno As String
    Public Property numero_proposta As String
End Class
End Namespace
