' Holds the integer keys num_prospect, num_grupo and numgrupo_prospect in one request.
Namespace UAUApi.Models.Prospect
Public Class ConsultarGrupoDeRelacionamentoDoProspectRequest

    Public Property num_prospect As Integer
    Public Property num_grupo As Integer
    Public Property numgrupo_prospect As Integer

End Class
End Namespace
