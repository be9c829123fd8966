' Carries only the group number that the query uses as its key.
Namespace UAUApi.Models.GrupoRelacionamento

    Public Class ConsultarAgrupRelacionamentoPorGrupoRequest
        Public Property num_grupo As Integer
    End Class
End Namespace
