' Carries four integer keys as one request object: num_prospect, num_grupo, numgrupo_prospect and
' num_relacionamento.
Namespace UAUApi.Models.Prospect
Public Class ConsultarAgrupRelacionamentoDoProspectRequest

    Public Property num_prospect As Integer
    Public Property num_grupo As Integer
    Public Property numgrupo_prospect As Integer
    Public Property num_relacionamento As Integer

End Class
End Namespace
